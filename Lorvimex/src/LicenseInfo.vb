' Loads the stored license when the form opens and shows its terms only if it verifies. The
' license key is always drawn as a QR code, and the button closes the form.
Imports Engine
Imports System.IO
Imports DevExpress.XtraPrinting.BarCode

Public Class LicenseInfo
    Private Sub LicenseInfo_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' The public key is read from public_key.xml in the application folder only when none is
        ' set yet. It is stored in RSAMessage.PublicKey, so later opens skip the file read, and it
        ' is in place before Verify is called.
        If String.IsNullOrEmpty(RSAMessage.PublicKey) Then
            Dim directory As String = AppDomain.CurrentDomain.BaseDirectory
            RSAMessage.PublicKey = File.ReadAllText(Path.Combine(directory, "public_key.xml"))
        End If

        Dim lic As License = Database.DatabaseController.GetLicenseFromDatabase()

        If lic.Verify() Then
            txtUser.Text = lic.Terms.Name
            txtDatabaseID.Text = lic.Terms.UID.ToString

            txtKey.Text = lic.Terms.Key.ToString
            txtStartDate.Text = lic.Terms.StartDate
            txtEndDate.Text = lic.Terms.EndDate
            txtCredits.Text = Database.DatabaseController.GetSetting("credits", "0", True)
            txtDemo.Text = lic.Terms.Demo
            txtDatabase.Text = Database.DatabaseController.DatabaseFile()
        End If

        ' The QR code is set up whether or not verification passed. Byte compaction with an
        ' automatic version lets the symbol size follow the length of the key text.
        BarCodeControl1.Size = New Size(150, 150)
        BarCodeControl1.AutoModule = True
        BarCodeControl1.Text = lic.Terms.Key.ToString
        Dim qr = New QRCodeGenerator()
        BarCodeControl1.Symbology = qr
        qr.CompactionMode = DevExpress.XtraPrinting.BarCode.QRCodeCompactionMode.Byte
        qr.Version = DevExpress.XtraPrinting.BarCode.QRCodeVersion.AutoVersion
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Me.Close()
    End Sub
End Class
