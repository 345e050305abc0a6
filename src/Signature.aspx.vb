Imports System.IO
Imports System.Reflection
Imports System.Web
Imports Cylaza.Mediware.CAS.Domain
Imports Cylaza.Mediware.CAS.Core
Imports System.Web.UI
Imports System.Web.UI.WebControls

Public Class EMR_Signature
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Each page instance creates these; Page_Load then replaces _dtoLH with the first hospital
    ''' record that Retrieve returns for a new, unfilled Criteria.
    ''' </summary>
    Dim _localHospital As New HospitalBLL()
    Dim _Criteria As New Criteria
    Dim _dtoLH As New HospitalDto

    ''' <summary>
    ''' Saves the chosen file under Documents/Temp, one folder above the page, and checks its type
    ''' and pixel size. The temp path is then kept for btSave_Click to read. The GUID prefix keeps
    ''' same-named uploads apart: "sig.png" becomes 32 hex digits, an underscore, then "sig.png".
    ''' </summary>
    Protected Sub btnUploadImage_Click(sender As Object, e As EventArgs) Handles btnUploadImage.Click

        Dim uploadName As String = ""
        Try
            If FileUpload1.HasFile Then

                uploadName = Guid.NewGuid().ToString("N") & "_" & System.IO.Path.GetFileName(FileUpload1.FileName)

                Dim fileExt As String = System.IO.Path.GetExtension(uploadName)

                ' The comparison lowercases the extension, so ".PNG" passes. A name with no
                ' extension yields an empty extension and is rejected.
                If fileExt.ToLower <> ".jpg" And fileExt.ToLower <> ".jpeg" And fileExt.ToLower <> ".bmp" And fileExt.ToLower <> ".png" And fileExt.ToLower <> ".gif" Then
                    RunScript("ShowError('Warning','Uploaded file type is not allowed');", True)
                    Return
                End If

                ' The file must be on disk before the size check, because Image.FromFile reads
                ' from a path.
                FileUpload1.SaveAs(Server.MapPath("..") & "/Documents/Temp/" & uploadName)

                Dim chkImg As System.Drawing.Bitmap

                ' Content that is not a decodable image throws here. The Catch block below then
                ' deletes the temp file and reports an invalid image.
                chkImg = System.Drawing.Image.FromFile(Server.MapPath("..") & "/Documents/Temp/" & uploadName)


                ' The limit is 280 by 80 pixels, and exceeding either one rejects the file: 300x60
                ' fails on width, 200x90 fails on height.
                If chkImg.Width > 280 Or chkImg.Height > 80 Then
                    chkImg.Dispose()
                    RunScript("ShowError('Warning','File Size is long');", True)
                    Return
                End If

                ' Disposing releases the lock Image.FromFile holds on the file, so GetImgBytes can
                ' open it when the user saves.
                chkImg.Dispose()

                imgUpload.Src = "../Documents/Temp/" & uploadName
                ' ViewState carries the full server path across postbacks to btSave_Click.
                ' txtSigpath mirrors it on the client.
                Me.ViewState("FileName") = Server.MapPath("..") & "/Documents/Temp/" & uploadName

                txtSigpath.Value = Server.MapPath("..") & "/Documents/Temp/" & uploadName
            End If

        Catch ex As Exception
            Dim objError As New GenFunction
            objError.AddToLogFile("Method : " & MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
            If File.Exists(Server.MapPath("..") & "/Documents/Temp/" & uploadName) Then File.Delete(Server.MapPath("..") & "/Documents/Temp/" & uploadName)
            RunScript("ShowError('Warning','Uploaded file is not a valid image');", True)
        End Try

    End Sub

    ''' <summary>
    ''' Runs only on the first request. The multipart enctype lets FileUpload1 post file content.
    ''' Indexing (0) needs Retrieve to return at least one hospital record. HOC_STRONGPWD goes to a
    ''' hidden field for use on the client.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If Not IsPostBack Then
            Dim objCHKSESSION As New GenFunction
            objCHKSESSION.CheckSession()
            Page.Form.Enctype = "multipart/form-data"
            _dtoLH = _localHospital.Retrieve(_Criteria)(0)
            hdnCheckStrongPass.Value = _dtoLH.HOC_STRONGPWD
        End If

    End Sub

    ''' <summary>
    ''' Resets the form after a successful save, including the ViewState path, so the next save
    ''' requires a new upload.
    ''' </summary>
    Public Sub ClearData()
        txtDoctorName.Value = ""
        txtSigpath.Value = ""
        txtPass.Value = ""
        txtConPass.Value = ""
        imgUpload.Src = ""
        hidDoctorCode.Value = ""
        Me.ViewState("FileName") = ""
    End Sub

    ''' <summary>
    ''' Checks in order: a doctor is picked, an image was uploaded, and the password flag is valid.
    ''' Only when all pass does it build the SignatureDto and save. The first failing check shows
    ''' its message and stops.
    ''' </summary>
    Protected Sub btSave_Click(sender As Object, e As EventArgs) Handles btSave.Click

        Try

            Dim dtoSign As New SignatureDto
            Dim bllSign As New SignatureBLL
            Dim ImgArr As Byte()

            If hidDoctorCode.Value = "" Then
                RunScript("ShowError('Warning','Please Select Doctor');", False)
                txtDoctorName.Value = ""
                txtDoctorName.Focus()
                Exit Sub
            Else
                ' In VB string comparison Nothing equals "", so a page that never uploaded is
                ' treated as having no file.
                If (Me.ViewState("FileName") <> "") Then
                    ImgArr = GetImgBytes(Me.ViewState("FileName"))
                Else
                    RunScript("ShowError('Warning','Please Choose File');", False)
                    txtSigpath.Value = ""
                    txtSigpath.Focus()
                    Exit Sub
                End If

                ' hdnPasswordValid is set outside this class. Only the exact text "False" blocks
                ' the save; any other value lets it continue.
                If hdnPasswordValid.Value = "False" Then
                    RunScript("ShowError('Warning','Password must contain at least one number,one special character,one uppercase and lowercase letter, and at least 8 or more characters.');", False)
                    Me.txtPass.Focus()
                    Exit Sub
                End If

                dtoSign.DOCODE = hidDoctorCode.Value
                dtoSign.UserCode = Session("UserCode")
                dtoSign.Password = txtPass.Value.Trim
                dtoSign.Signatute = ImgArr

                If bllSign.SaveSignature(dtoSign) = True Then
                    RunScript("ShowSuccess();", False)
                    ClearData()
                Else
                    RunScript("ShowError('Error','Failed to save data');", False)
                End If
            End If

        Catch ex As Exception
            Dim objError As New GenFunction
            objError.AddToLogFile("Method : " & MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
            RunScript("ShowError('Warning', '" & ex.Message & "');", False)
        End Try
    End Sub

    ''' <summary>
    ''' Wrapping in document ready delays the script until the page is loaded, which the upload
    ''' handler requests. The key joins the current second with a random number so several blocks in
    ''' one request get different keys.
    ''' </summary>
    Private Sub RunScript(ByVal Script As String, Optional ByVal addScriptTag As Boolean = False)
        If addScriptTag Then
            Script = "$(document).ready(function() {   " & Script & "});"
        End If
        System.Web.UI.ScriptManager.RegisterClientScriptBlock(Me, Me.GetType(), DateTime.Now.ToString("yyyyMMddHHmmss") & Rnd(1500), Script, True)
    End Sub

    ''' <summary>
    ''' Reads the whole file into memory. Convert.ToInt32 throws for files longer than
    ''' Int32.MaxValue bytes.
    ''' </summary>
    Private Function GetImgBytes(ByVal Filepath As String) As Byte()
        Dim fs As New System.IO.FileStream(Filepath, System.IO.FileMode.Open, System.IO.FileAccess.Read)
        Dim br As New System.IO.BinaryReader(fs)
        Dim bytes As Byte() = br.ReadBytes(Convert.ToInt32(fs.Length))
        br.Close()
        fs.Close()
        Return bytes
    End Function

    ''' <summary>
    ''' Page method called from client script, with session enabled to read UserCode. It returns
    ''' "Success", "Failed" or a message. A missing dictionary key throws KeyNotFoundException,
    ''' which the Catch returns as its message.
    ''' </summary>
    <System.Web.Services.WebMethod(EnableSession:=True)> _
    Public Shared Function ChangePassword(paramData As Dictionary(Of String, String)) As String

        Dim bll As New SignatureBLL
        Dim dto As New SignatureDto

        Try

            If HttpContext.Current.Session("UserCode") Is Nothing Then
                Return "Session expired, please sign in again"
            End If

            If paramData("DoCode") <> "" Then
                dto.Password = paramData("Password")
                dto.DOCODE = paramData("DoCode")
                dto.UserCode = HttpContext.Current.Session("UserCode")
                dto.OldPassword = paramData("OldPassword")

                If bll.ChangePassword(dto) = True Then
                    Return "Success"
                Else
                    Return "Failed"
                End If
            Else
                Return "Please Select a Doctor"
            End If

        Catch ex As Exception
            Return ex.Message
        End Try
    End Function
End Class
