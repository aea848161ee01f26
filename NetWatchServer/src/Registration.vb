Imports Microsoft.Win32
Imports System.Text

''' <summary>
''' Licence registration form: the Register handler checks the fields, sends them with this
''' machine's processor and C: volume ids to the web service through UpdateRegistration, and only on
''' result code 1001 records licence state in an encrypted current-user registry sub-key before
''' restarting the application.
''' </summary>
Public Class Registration
    ''' <summary>
    ''' Fields are checked in the order key, name, company, e-mail, so only the first empty one is
    ''' reported; the country box is never checked and may be sent empty.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRegister.Click

        Dim crpto As Crypt
        Dim str As String
        Dim ker As Microsoft.Win32.RegistryKey
        ' Starts at zero and is filled ByRef by the service call; on success its value is stored
        ' as the client count.
        Dim Clientno As Integer

        If txtkey.Text = "" Then
            MessageBox.Show("Please Enter Serial Key", "ObtaZo Netwatch", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        If txtName.Text = "" Then
            MessageBox.Show("Please Enter Name", "ObtaZo Netwatch", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        If txtCompany.Text = "" Then
            MessageBox.Show("Please Enter Company", "ObtaZo Netwatch", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        If txtAddress.Text = "" Then
            MessageBox.Show("Please Enter Address", "ObtaZo Netwatch", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        Dim m As System.Text.RegularExpressions.Match

        m = System.Text.RegularExpressions.Regex.Match _
           (Trim(txtAddress.Text), _
            "^([0-9a-zA-Z]([-.\w]*[0-9a-zA-Z])*@([0-9a-zA-Z][-\w]*[0-9a-zA-Z]\.)+[a-zA-Z]{2,3})$", _
            System.Text.RegularExpressions.RegexOptions.IgnoreCase)
        'Checking for Validate Email-Address

        If Not m.Success Then

            MessageBox.Show("Please Enter a valid Email-Address ", "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtAddress.Focus()
            Exit Sub
        End If

        Me.Cursor = Cursors.WaitCursor

        ' Every result, success or failure, ends in Application.Restart, and 1001 is the only code
        ' that writes the registry; codes 11 to 14 come from UpdateRegistration's own catch
        ' blocks, and 14 falls through to Case Else.
        Select Case UpdateRegistration(txtkey.Text, GetProcessorId(), GetHDSerial(), txtName.Text, txtCompany.Text, txtContact.Text, txtAddress.Text, Clientno)
            Case 1001

                ' Key names, value names and values all pass through Crypt.Encrypt, so the
                ' registry holds only the encrypted forms of the plain words.
                crpto = New Crypt()
                'to Encrypt Key
                str = crpto.Encrypt("SQLicence")
                'to Make Encrypted Key As Sub-Key
                ker = Registry.CurrentUser.OpenSubKey("SOFTWARE\" & str, False)
                ' The read-only open only tests whether the sub-key exists; both branches then
                ' reopen it writable.
                If ker Is Nothing Then
                    Registry.CurrentUser.CreateSubKey("SOFTWARE\" & str, RegistryKeyPermissionCheck.ReadWriteSubTree)
                    'To OPen the Created Key

                    ker = Registry.CurrentUser.OpenSubKey("SOFTWARE\" & str, True)

                Else
                    ker = Nothing
                    ker = Registry.CurrentUser.OpenSubKey("SOFTWARE\" & str, True)
                End If
                'Encrypting the Vallue as demo and Made it as a subkey value
                str = crpto.Encrypt("demo")
                ' Both branches write the same value, so demo is reset to the encrypted "N" on
                ' every successful registration.
                If ker.GetValue(str) Is Nothing Then
                    ker.SetValue(str, crpto.Encrypt("N"))
                Else
                    ker.SetValue(str, crpto.Encrypt("N"))
                End If

                'Encrypting the Vallue as Insdate and Made it as a subkey value
                str = crpto.Encrypt("insdate")
                ' The install date is written only when absent, so registering again keeps the
                ' first date recorded.
                If ker.GetValue(str) Is Nothing Then
                    ker.SetValue(str, crpto.Encrypt(Date.Now.ToShortDateString))
                End If

                'Encrypting the Vallue as nc (No.of Clients) and Made it as a subkey value
                str = crpto.Encrypt("nc")
                ' The client count is overwritten every time with the number the service returned.
                ker.SetValue(str, crpto.Encrypt(Clientno.ToString))

                'Encrypting the Vallue as exp and made it as a subkey value
                str = crpto.Encrypt("exp")
                ' exp is seeded only when absent; an existing value is left unchanged.
                If ker.GetValue(str) Is Nothing Then ker.SetValue(str, crpto.Encrypt("N"))

                MessageBox.Show("Successfully Registered" & vbCrLf & "Application will Restart", "ObtaZo Netwatch", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Application.Restart()

            Case 11
                MessageBox.Show("Registeration not Successfull!Lan is Disabled,Application Will Restart", "ObtaZo Netwatch", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Application.Restart()
            Case 12
                MessageBox.Show("Registeration not Successfull!Lan is Disabled,Application Will Restart", "ObtaZo Netwatch", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Application.Restart()
            Case 13
                MessageBox.Show("Registeration not Successfull!Lan is Disabled,Application Will Restart", "ObtaZo Netwatch", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Application.Restart()
            Case 101
                MessageBox.Show("Registeration not Successfull!Invalid AppID,Application Will Restart", "ObtaZo Netwatch", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Application.Restart()
            Case 111
                MessageBox.Show("Registeration not Successfull!Invalid Serial Key Or Email Address,Application Will Restart", "ObtaZo Netwatch", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Application.Restart()
            Case 1111
                MessageBox.Show("Registeration not Successfull!Server Error,Application Will Restart", "ObtaZo Netwatch", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Application.Restart()
            Case 1501
                MessageBox.Show("Registeration not Successfull!You Already Registed this serial No 3 times,Application Will Restart", "ObtaZo Netwatch", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Application.Restart()
            Case Else
                MessageBox.Show("Registeration not Successfull!,Application Will Restart", "ObtaZo Netwatch", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Application.Restart()
        End Select
        Cursor = Cursors.Default
        'Close the Window
        Me.Close()
    End Sub
    ''' <summary>
    ''' Wraps the SOAP RegisterFull call; the service's integer is returned unchanged, while
    ''' transport and SOAP failures become the local codes 11 to 14 so the caller can switch on one
    ''' number.
    ''' </summary>
    Public Function UpdateRegistration(ByVal key As String, ByVal PID As String, ByVal HID As String, ByVal Name As String, ByVal Company As String, ByVal ContactNO As String, ByVal Address As String, ByRef ClientNo As Integer) As Integer

        Try

            Dim Webservice As New com.obtazo.www.SyncWebService
            Return Webservice.RegisterFull("YOUR_SERVICE_USER", "YOUR_SERVICE_PASSWORD", key, PID, HID, Name, Company, ContactNO, Address, ClientNo)

        Catch ex As Net.WebException
            Return 11

        Catch ex As Web.Services.Protocols.SoapHeaderException
            ' This catch sits above the SoapException one because SoapHeaderException derives from
            ' SoapException; in the reverse order, header faults would be returned as 13.
            Return 12

        Catch ex As Web.Services.Protocols.SoapException
            Return 13

        Catch ex As Exception
            Return 14

        End Try
    End Function
    ''' <summary>
    ''' Queries WMI for Win32_Processor; when several processors are listed, the loop keeps the
    ''' ProcessorID of the last one returned.
    ''' </summary>
    Public Function GetProcessorId() As String
        Dim mo As System.Management.ManagementObject
        Dim moc As System.Management.ManagementObjectCollection
        Dim searcher As System.Management.ManagementObjectSearcher = New System.Management.ManagementObjectSearcher("Select * From Win32_Processor")
        moc = searcher.Get()
        Dim strProcessorId As String = ""
        For Each mo In moc
            strProcessorId = mo("ProcessorID").ToString()
        Next
        searcher.Dispose()
        searcher = Nothing
        mo.Dispose()
        mo = Nothing
        Return strProcessorId
    End Function
    ''' <summary>
    ''' Reads the volume serial number of logical drive C: through WMI, which belongs to the volume
    ''' rather than the physical disk.
    ''' </summary>
    Public Function GetHDSerial() As String
        Dim dsk As System.Management.ManagementObject = New _
         System.Management.ManagementObject("Win32_LogicalDisk.DeviceID=""C:""")
        Dim diskpart As System.Management.PropertyData = dsk.Properties("VolumeSerialNumber")
        Return diskpart.Value.ToString()
    End Function

    ''' <summary>
    ''' This button is labelled Refresh on the form; it only clears the five inputs and neither
    ''' closes the form nor registers.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        txtAddress.Text = ""
        txtCompany.Text = ""
        txtContact.Text = ""
        txtkey.Text = ""
        txtName.Text = ""

    End Sub

    ''' <summary>
    ''' Clears the inputs on load, the same as the Refresh button does.
    ''' </summary>
    Private Sub Registration_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        txtAddress.Text = ""
        txtCompany.Text = ""
        txtContact.Text = ""
        txtkey.Text = ""
        txtName.Text = ""
    End Sub


    ''' <summary>
    ''' Closes the form without contacting the service or touching the registry.
    ''' </summary>
    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub
End Class
