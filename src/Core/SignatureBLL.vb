Imports Cylaza.Mediware.CAS.Domain

Namespace Cylaza.Mediware.CAS.Core

    ''' <summary>Doctors' signatures: one a doctor, with the password that guards it.</summary>
    Public Class SignatureBLL

        ''' <summary>Stores the doctor's signature, password and the saving user's code, replacing any earlier one.</summary>
        Public Function SaveSignature(dto As SignatureDto) As Boolean
            Return New ClassDbFunctions().ExecuteNonQuery("INSERT OR REPLACE INTO SIGNATURE (DOCODE, SIGNATURE, PASSWORD, USERCODE) VALUES (@p0, @p1, @p2, @p3)",
                                                          dto.DOCODE, dto.Signatute, dto.Password, dto.UserCode) > 0
        End Function

        ''' <summary>Sets the new password only where the doctor's code and old password match the stored ones.</summary>
        Public Function ChangePassword(dto As SignatureDto) As Boolean
            Return New ClassDbFunctions().ExecuteNonQuery("UPDATE SIGNATURE SET PASSWORD = @p0, USERCODE = @p1 WHERE DOCODE = @p2 AND PASSWORD = @p3",
                                                          dto.Password, dto.UserCode, dto.DOCODE, dto.OldPassword) > 0
        End Function

    End Class

End Namespace
