Imports System.IO
Imports Mono.Data.Sqlite
Imports System.Text.RegularExpressions
Imports Xunit

''' <summary>
''' Drives the Signature page end to end through Browser sessions against one Site, which the xUnit
''' class fixture shares with every test in this class; tests also read and change the SQLite store
''' directly to set up and check results.
''' </summary>
Public Class SignaturePageTests
    Implements IClassFixture(Of Site)

    ''' <summary>
    ''' Doctor code these tests save under; saving it again replaces the earlier row, since
    ''' SaveSignature uses INSERT OR REPLACE.
    ''' </summary>
    Private Const Doctor As String = "TEST01"
    Private ReadOnly _site As Site

    Public Sub New(site As Site)
        _site = site
    End Sub

    ''' <summary>Runs one statement on the site's store with @value set, and returns its first value.</summary>
    Private Function QueryStore(sql As String, value As String) As Object
        ' Opens src/App_Data/Signature.db under the site root directly, outside the running site,
        ' with the single parameter @value.
        Using connection As New SqliteConnection("Data Source=" & Path.Combine(_site.Root, "src", "App_Data", "Signature.db"))
            connection.Open()
            Using command As New SqliteCommand(sql, connection)
                command.Parameters.AddWithValue("@value", value)
                ' ExecuteScalar gives the first column of the first row, or Nothing when there is
                ' none, as for an UPDATE.
                Return command.ExecuteScalar()
            End Using
        End Using
    End Function

    ''' <summary>
    ''' The UPDATE has no WHERE, so every hospital row gets the value; callers set it back to "True"
    ''' afterward.
    ''' </summary>
    Private Sub SetStrongPasswordRule(value As String)
        QueryStore("UPDATE LOCAL_HOSPITAL SET HOC_STRONGPWD = @value", value)
    End Sub

    ''' <summary>
    ''' Builds a blank PNG of the given size, so uploads can be checked against the page's 280 x 80
    ''' limit: 120 x 40 and 100 x 30 pass, 300 x 100 does not.
    ''' </summary>
    Private Shared Function Png(width As Integer, height As Integer) As Byte()
        Using image As New System.Drawing.Bitmap(width, height), stream As New MemoryStream()
            image.Save(stream, System.Drawing.Imaging.ImageFormat.Png)
            Return stream.ToArray()
        End Using
    End Function

    ' J1: the page after sign-in, with the stored strong-password setting; without sign-in, the sign-in page.
    <Fact>
    Public Sub OpensThePageOnlyAfterSignIn()
        ' A session that never posted the sign-in form is redirected; HttpClient follows the
        ' redirect, so the final RequestUri is the sign-in page.
        Assert.Equal("/Login.aspx", New Browser(_site, signIn:=False).Send("/EMR/Signature.aspx").RequestMessage.RequestUri.AbsolutePath)

        Dim user As New Browser(_site)
        ' Expects the stored setting to be "True" at the start, the state the Finally below
        ' restores.
        Assert.Equal("True", Browser.HiddenFields(user.Text("/EMR/Signature.aspx"))("hdnCheckStrongPass"))
        SetStrongPasswordRule("False")
        ' Try/Finally restores the setting even when an assertion fails, so the other tests keep
        ' the strong-password rule.
        Try
            Dim page As String = user.Text("/EMR/Signature.aspx")
            Assert.Equal("False", Browser.HiddenFields(page)("hdnCheckStrongPass"))
            ' 'H001' is the hospital code Browser put into the session at sign-in.
            Assert.Contains("var HoCode = 'H001';", page)
            Assert.Contains("id=""txtOldPass""", page)
        Finally
            SetStrongPasswordRule("True")
        End Try
    End Sub

    ' J3: a small image is previewed; another file type and an image over 280 x 80 are refused; a broken image is logged.
    <Fact>
    Public Sub UploadsOnlySmallImages()
        Dim user As New Browser(_site)
        Dim page As String = user.Text("/EMR/Signature.aspx")
        ' Takes the preview file name from the img src: 32 hex characters, an underscore and the
        ' uploaded name, under Documents/Temp.
        Dim preview As String = Regex.Match(user.Upload(page, "small.png", Png(120, 40)), "src=""../Documents/Temp/([0-9a-f]{32}_small.png)""").Groups(1).Value
        Assert.True(File.Exists(Path.Combine(_site.Root, "src", "Documents", "Temp", preview)))
        Assert.Contains("Uploaded file type is not allowed", user.Upload(page, "note.txt", New Byte() {104, 105}))
        Assert.Contains("File Size is long", user.Upload(page, "large.png", Png(300, 100)))
        Dim log As String = Path.Combine(_site.Root, "src", "App_Data", "ErrorLog.txt")
        ' Remembers the log's length before the broken upload, so only text appended afterwards is
        ' searched; a missing log counts as 0.
        Dim logged As Integer = If(File.Exists(log), File.ReadAllText(log).Length, 0)
        ' Two bytes named .png pass the file-type check but are not an image, so the page logs the
        ' failure.
        user.Upload(page, "broken.png", New Byte() {104, 105})
        Assert.Contains("Method : btnUploadImage_Click", File.ReadAllText(log).Substring(logged))
    End Sub

    ' J4 and J5: the user's own upload is saved, and the form is then cleared; a saved signature's
    ' password can be changed once, only after sign-in; the old one then fails.
    <Fact>
    Public Sub SavesTheSignatureAndChangesItsPassword()
        ' A second signed-in session uploads a different image, so the check at the stored bytes
        ' shows the save used this user's own upload.
        Dim user As New Browser(_site), other As New Browser(_site)
        Dim page As String = user.Upload(user.Text("/EMR/Signature.aspx"), "signature.png", Png(100, 30))
        other.Upload(other.Text("/EMR/Signature.aspx"), "signature.png", Png(50, 20))
        Dim answer As String = user.Save(page, New Dictionary(Of String, String) From {
            {"hidDoctorCode", Doctor}, {"txtPass", "Saved@123"}, {"txtConPass", "Saved@123"}, {"hdnPasswordValid", "True"}})
        Assert.Contains("ShowSuccess();", answer)
        Assert.Equal(Png(100, 30), QueryStore("SELECT SIGNATURE FROM SIGNATURE WHERE DOCODE = @value", Doctor))
        ' The answer after a successful save carries no doctor or file, so saving again from it
        ' fails.
        Assert.Contains("Please Select Doctor", user.Save(answer, New Dictionary(Of String, String)))
        Assert.Contains("Please Choose File", user.Save(answer, New Dictionary(Of String, String) From {{"hidDoctorCode", "TEST02"}}))
        ' Without sign-in the page method answers with its session message instead of changing the
        ' password.
        Assert.Equal("Session expired, please sign in again", New Browser(_site, signIn:=False).ChangePassword(Doctor, "Again@123", "Saved@123"))
        Assert.Equal("Success", user.ChangePassword(Doctor, "Changed@123", "Saved@123"))
        ' The old password no longer matches, so the UPDATE changes no rows and the method answers
        ' Failed.
        Assert.Equal("Failed", user.ChangePassword(Doctor, "Again@123", "Saved@123"))
        Assert.Equal("Please Select a Doctor", user.ChangePassword("", "Again@123", "Changed@123"))
    End Sub

    ' J4: no doctor, no file, or a password that broke the rule, each stop the save with its message.
    <Fact>
    Public Sub RefusesToSaveWithoutDoctorFileOrValidPassword()
        Dim user As New Browser(_site)
        Dim page As String = user.Text("/EMR/Signature.aspx")
        ' Checks come in order: doctor, then file, then password rule; each later call satisfies
        ' the earlier checks.
        Assert.Contains("Please Select Doctor", user.Save(page, New Dictionary(Of String, String) From {{"hidDoctorCode", ""}}))
        Assert.Contains("Please Choose File", user.Save(page, New Dictionary(Of String, String) From {{"hidDoctorCode", Doctor}}))
        page = user.Upload(page, "signature.png", Png(100, 30))
        Assert.Contains("Password must contain at least one number", user.Save(page, New Dictionary(Of String, String) From {
            {"hidDoctorCode", Doctor}, {"txtPass", "weak"}, {"txtConPass", "weak"}, {"hdnPasswordValid", "False"}}))
    End Sub
End Class
