Imports System.IO
Imports System.Net
Imports System.Net.NetworkInformation
Imports System.Security.Cryptography
Imports System.Text

''' <summary>
''' Login dialog that decides whether the application may start. Load prepares the ini file and the
''' working folder, builds a machine key and may accept immediately. Otherwise the user picks the
''' demo or paid button, which checks the version and then asks the remote server about the key.
''' Callers read DialogResult: OK means access was granted, and any other close means it was not.
''' </summary>
Public Class Dialog_Connexion

    Dim Str_Key_Secour As String = "BACKUP_KEY_PLACEHOLDER"

    Private Sub Dialog_Connexion_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Each handler creates its own ini helper; the paths it exposes are used both to locate
        ' the user ini file and to find the model folder that holds the default copies.
        Dim My_Class_Fichier_Ini As New LanraRel.Class_Fichier_Ini

        ' The first run has no user ini, so the template from the model folder is copied in, with
        ' overwrite allowed. The directory created here is the model folder, not the ini folder.
        If File.Exists(My_Class_Fichier_Ini.Path_Myplugin_DRANERO_INI + "DRANERO.ini") = False Then
            My.Computer.FileSystem.CreateDirectory(My_Class_Fichier_Ini.Path_Myplugin_MODEL_PLUGIN)
            My.Computer.FileSystem.CopyFile(My_Class_Fichier_Ini.Path_Myplugin_MODEL_PLUGIN + "DRANERO.ini", My_Class_Fichier_Ini.Path_Myplugin_DRANERO_INI + "DRANERO.ini", True)

        End If

        ' Checked again because the copy can silently produce nothing if the template is absent;
        ' without the ini, none of the reads below would work, so the dialog closes.
        If File.Exists(My_Class_Fichier_Ini.Path_Myplugin_DRANERO_INI + "DRANERO.ini") = False Then

            Call MsgBox("Le fichier DRANERO.ini est introuvable, merci de prendre contact avec DRANERO-BrasaNix" & My_Class_Fichier_Ini.Path_Myplugin_DRANERO_INI + "DRANERO.ini", MsgBoxStyle.Critical, "DRANERO-BrasaNix")

            Call Me.Close()

            Exit Sub
        End If

        ' Recherche du chemin du mydocument (teste le disque E:)
        My.Forms.Form_DRANERO_BrasaNix.Label_mon_dossier.Text = My_Class_Fichier_Ini.Function_Read_Valeur_Fichier_INI_XML("SOCIETE", "MON_DOSSIER", (My_Class_Fichier_Ini.Path_Myplugin_DRANERO_INI + "DRANERO.ini"))

        ' One specific hard-coded folder is kept only when a marker key file exists at the root of
        ' drive E:. Otherwise the label is cleared, which forces the folder prompt below.
        If My.Forms.Form_DRANERO_BrasaNix.Label_mon_dossier.Text = "E:\OneDrive - DRANERO BRASANIX\13 - Mes fonctions" Then
            If File.Exists("E:\INFO-DRANERO-ORDI.KEY") = False Then
                Form_DRANERO_BrasaNix.Label_mon_dossier.Text = ""
            End If
        End If

        ' This covers an empty label (cleared above or never set) as well as a folder that was
        ' deleted. After the user chooses a folder, the model folder's contents are copied into
        ' it, overwriting files with the same name.
        If Directory.Exists(My.Forms.Form_DRANERO_BrasaNix.Label_mon_dossier.Text) = False Then
            Call MsgBox("Merci de définir l'adresse de votre dossier fonction", MsgBoxStyle.Information, "DRANERO-BrasaNix")

            My.Forms.Form_DRANERO_BrasaNix.Definir_dossier_fonction()

            My.Computer.FileSystem.CopyDirectory(My_Class_Fichier_Ini.Path_Myplugin_MODEL_PLUGIN, My.Forms.Form_DRANERO_BrasaNix.Label_mon_dossier.Text, True)

        End If

        ' The generated key is shown so the user can copy it; the same text is later sent to the
        ' server by both verification buttons.
        TextBox_Key.Text = Gestion_Licence()


        ' Assigning the text fires TextBox_Email_TextChanged, which writes the value straight back
        ' to the ini file.
        TextBox_Email.Text = My_Class_Fichier_Ini.Function_Read_Valeur_Fichier_INI_XML("SOCIETE", "ACCOUNT-EMAIL", (My_Class_Fichier_Ini.Path_Myplugin_DRANERO_INI + "DRANERO.ini"))

        Dim My_Class_DRANERO As New LanraRel.Class_DRANERO
        ' When this check succeeds, the dialog is accepted without any network call and the main
        ' form's flag is set. Close does not leave Load, so the email check below still runs.
        If My_Class_DRANERO.Verification_key(True) = True Then

            My.Forms.Form_DRANERO_BrasaNix.bool_KEY_USB = True
            Me.DialogResult = DialogResult.OK
            Call Me.Close()
        End If

        If TextBox_Email.Text <> "" Then

            ' The comparison is case-insensitive. Without the marker file on E:, the email is
            ' cleared, and through TextChanged the cleared value is also saved to the ini.
            If TextBox_Email.Text.ToUpper = "CONTACT@VENDOR.EXAMPLE" Then

                If File.Exists("E:\INFO-DRANERO-ORDI.KEY") = False Then
                    TextBox_Email.Text = ""
                End If


            End If

        End If


    End Sub

    ''' <summary>
    ''' Builds a machine-bound key from the Windows user name, encrypted and Base64-encoded,
    ''' followed by a network adapter's physical address, then normalises it. For example, a user
    ''' name shorter than 16 characters encrypts to one 16-byte block, which gives 24 Base64
    ''' characters ending in "==". Stripping leaves at most 22, and a 12-hex-digit address brings
    ''' the total to at most 34.
    ''' </summary>
    Private Function Gestion_Licence() As String

        Dim Str_Mac_adresse As String = ""
        ' récupère les informations de connexion
        Dim oIPGlobalProperties As IPGlobalProperties = IPGlobalProperties.GetIPGlobalProperties()

        ' récupère la liste des adaptateurs réseaux connectés
        Dim oNetworkInterfaces As NetworkInterface() = NetworkInterface.GetAllNetworkInterfaces()

        If (oNetworkInterfaces Is Nothing) OrElse (oNetworkInterfaces.Length < 1) Then

            Str_Mac_adresse = ""

        End If

        Dim Str_Mac_adresse_prov As String = ""

        ' récupère les informations sur les adaptateurs
        For Each oNetworkInterface As NetworkInterface In oNetworkInterfaces

            Dim oIPInterfaceProperties As IPInterfaceProperties = oNetworkInterface.GetIPProperties()

            ' The test matches on the enum name, so every Ethernet variant counts (for example
            ' GigabitEthernet or FastEthernetT). Wireless and loopback types are ignored.
            If (oNetworkInterface.NetworkInterfaceType.ToString.ToUpper.Contains("ETHERNET")) Then

                ' The first Ethernet adapter whose description does not mention Bluetooth wins and
                ' ends the loop, so adapter enumeration order decides the key on machines with
                ' several cards.
                If Not oNetworkInterface.Description.ToString.ToUpper.Contains("BLUETOOTH") Then
                    Str_Mac_adresse = oNetworkInterface.GetPhysicalAddress().ToString()
                    Exit For

                Else
                    ' Bluetooth adapters are only a fallback; if several exist, the last one seen
                    ' is kept.
                    Str_Mac_adresse_prov = oNetworkInterface.GetPhysicalAddress().ToString()

                End If



            End If
        Next

        ' Without any matching adapter, the address part stays empty and the key consists only of
        ' the encrypted user name.
        If Str_Mac_adresse = "" Then

            If Str_Mac_adresse_prov <> "" Then
                Str_Mac_adresse = Str_Mac_adresse_prov
            End If

        End If

        Dim Str_Key As String

        ' The fixed passphrase and ECB mode mean the same user name always produces the same
        ' ciphertext. The key therefore stays stable between runs on the same account and machine.
        Dim Str_Key_nom_utilisatteur As String = AES_Encrypt(Environment.UserName, "AES_PASSPHRASE_PLACEHOLDER")

        Str_Key = Str_Key_nom_utilisatteur & Str_Mac_adresse

        Str_Key = Str_Key.ToUpper

        ' Removing "=" strips Base64 padding and "/" strips one of the Base64 symbols, so the key
        ' can be used as a URL path segment. "+" is not removed and survives into the key.
        Str_Key = Str_Key.Replace(" ", "")
        Str_Key = Str_Key.Replace("«", "")
        Str_Key = Str_Key.Replace("»", "")
        Str_Key = Str_Key.Replace("=", "")
        Str_Key = Str_Key.Replace("‘", "")
        Str_Key = Str_Key.Replace("‘", "")
        Str_Key = Str_Key.Replace("!", "")
        Str_Key = Str_Key.Replace(".", "")
        Str_Key = Str_Key.Replace("?", "")
        Str_Key = Str_Key.Replace("(", "")
        Str_Key = Str_Key.Replace(")", "")
        Str_Key = Str_Key.Replace("^", "")
        Str_Key = Str_Key.Replace(":", "")
        Str_Key = Str_Key.Replace(",", "")
        Str_Key = Str_Key.Replace(";", "")
        Str_Key = Str_Key.Replace("/", "")
        Str_Key = Str_Key.Replace("\", "")
        Str_Key = Str_Key.Replace("~", "")
        Str_Key = Str_Key.Replace("@", "")
        Str_Key = Str_Key.Replace("-", "")
        Str_Key = Str_Key.Replace("[", "")
        Str_Key = Str_Key.Replace("]", "")

        ' Keys longer than 70 characters are cut to their first 69; a 44-character encrypted name
        ' plus a 12-digit address (56) is left untouched.
        If Str_Key.Length > 70 Then

            Str_Key = Str_Key.Substring(0, 69)

        End If

        Return Str_Key

    End Function
    ''' <summary>
    ''' Encrypts ASCII text with Rijndael using a key derived from an MD5 hash of the passphrase and
    ''' returns Base64. Any exception yields Nothing instead of a string.
    ''' </summary>
    Public Function AES_Encrypt(input As String, pass As String) As String

        Dim AES_Encrypt__ As String


        Dim RijndaelCipher As RijndaelManaged = New RijndaelManaged()

        Dim PasswordHash As MD5CryptoServiceProvider = New MD5CryptoServiceProvider
        Dim encrypted As String = ""
        Try
            ' A 32-byte array selects a 256-bit Rijndael key.
            Dim Key As Byte() = New Byte(31) {}
            Dim Buffer As Byte() = PasswordHash.ComputeHash(System.Text.Encoding.ASCII.GetBytes(pass))

            ' The 16-byte hash is written twice. The second copy starts at index 15, so it
            ' overwrites the first copy's last byte and leaves the final array byte at its initial
            ' value.
            Array.Copy(Buffer, 0, Key, 0, 16)
            Array.Copy(Buffer, 0, Key, 15, 16)

            RijndaelCipher.Key = Key

            ' ECB uses no IV, so only the key affects the output, and identical 16-byte plaintext
            ' blocks give identical ciphertext blocks.
            RijndaelCipher.Mode = CipherMode.ECB
            Dim Encryptor As ICryptoTransform = CType(RijndaelCipher.CreateEncryptor, ICryptoTransform)
            Dim PlainText As Byte() = System.Text.Encoding.ASCII.GetBytes(input)
            ' Non-ASCII characters in the input are turned into "?" by the ASCII encoding before
            ' encryption.
            encrypted = Convert.ToBase64String(Encryptor.TransformFinalBlock(PlainText, 0, PlainText.Length))
            AES_Encrypt__ = encrypted
        Catch generatedExceptionName As Exception
            AES_Encrypt__ = Nothing
        End Try

        Return AES_Encrypt__

    End Function

    ''' <summary>
    ''' Demo check. A key found on the server's blacklist is refused. A key that is not listed gets
    ''' a 20-day trial counted from installation. Only an HTTP 404 from the blacklist request means
    ''' "not listed"; any other failure is treated as a connection problem.
    ''' </summary>
    Public Function Function_verification_DEMONSTRATION(Str_Key As String, Str_Mail As String) As Boolean

        Dim Str_Logiciel As String = "MAKE_PLUGIN"

        Function_verification_DEMONSTRATION = False

        Dim wc As New WebClient
        Dim Txt_site As String

        Try

            ' If this download succeeds, the key is listed, so control skips the Catch and reaches
            ' the final message box, which shows the server text and returns False.
            Dim url As String = ("https://www.vendor.example/Applications/BlackListe/" & Str_Logiciel & "/" & Str_Key & ".DRANERO")
            Txt_site = wc.DownloadString(url) _
                                     .Replace(Convert.ToChar(10) _
                             , vbCrLf) 'Convert vb set new line


            wc.Dispose()

        Catch ex As Exception

            ' WebClient raises a WebException whose message contains the status code, so "404" in
            ' the text means the blacklist file does not exist for this key.
            If InStr(ex.Message, "404") <> 0 Then


                ' The result is set to True early; the branches below reset it to False when the
                ' trial has expired or the ini file is missing.
                Function_verification_DEMONSTRATION = True

                Try

                    ' This request passes the key and email to the server in the URL; its reply is
                    ' ignored and failures are swallowed, so it never affects the result.
                    Dim url2 As String = ("https://www.vendor.example/Applications/INFORMATIONS/" & Str_Logiciel & "/" & Str_Key & "/" & Str_Mail)
                    Txt_site = wc.DownloadString(url2) _
                                             .Replace(Convert.ToChar(10) _
                                     , vbCrLf) 'Convert vb set new line


                    wc.Dispose()

                Catch ex2 As Exception

                End Try


                Dim My_Class_Fichier_Ini As New LanraRel.Class_Fichier_Ini

                If File.Exists(My_Class_Fichier_Ini.Path_Myplugin_DRANERO_INI + "DRANERO.ini") = True Then
                    ' The installation date is the earlier of the ini file's and the executable's
                    ' creation times. Recreating only one of them does not move the start of the
                    ' trial later.
                    Dim Date_ini As Date = File.GetCreationTime(My_Class_Fichier_Ini.Path_Myplugin_DRANERO_INI + "DRANERO.ini")
                    Dim Date_Exe As Date = File.GetCreationTime(Application.ExecutablePath)
                    Dim Date_inistallation As Date

                    If Date_ini < Date_Exe Then
                        Date_inistallation = Date_ini
                    Else
                        Date_inistallation = Date_Exe
                    End If


                    ' Installed on day 0 and checked on day 5: day 20 is still after today, so 15
                    ' days remaining are shown. From day 20 onward the test fails and the trial is
                    ' over.
                    If Date_inistallation.AddDays(20) > Date.Today Then

                        Call MsgBox("Votre logiciel est encore disponible : " & DateDiff(DateInterval.Day, Date.Today, Date_inistallation.AddDays(20)) & " jours, pour acheter le logiciel merci de prendre contact avec l'équipe de DRANERO-BrasaNix : contact@vendor.example")

                    Else

                        ' This path is the only one that reports an expired trial; the result
                        ' returns to False before leaving.
                        Call MsgBox("Votre logiciel de démonstration est terminée, merci de prendre contact avec l'équipe de DRANERO-BrasaNix : contact@vendor.example", MsgBoxStyle.Exclamation, "DRANERO-BrasaNix")
                        Function_verification_DEMONSTRATION = False
                        Exit Function
                    End If

                Else
                    ' Without the ini file there is no installation date to measure from, so the
                    ' demo is refused without a message.
                    Function_verification_DEMONSTRATION = False

                    Exit Function
                End If


            Else

                ' Any error other than 404, such as a DNS failure, timeout or server error, is
                ' reported as a connectivity issue and returns False.
                Call MsgBox("Impossible de se connecter merci de vérifier votre pare feu ou votre connexion internet", MsgBoxStyle.Exclamation, "DRANERO-BrasaNix")
                Exit Function

            End If



            ' Reached only by the valid-trial path, so it returns True and never reaches the
            ' blacklist message below.
            Exit Function

        End Try

        ' Runs only after a successful blacklist download; Txt_site then holds the server's
        ' explanation.
        MsgBox("La version démonstration est terminée " & vbCrLf & vbCrLf & "Message DRANERO-BrasaNix" & vbCrLf & vbCrLf _
               & Txt_site.ToString _
               , MsgBoxStyle.Critical, "DRANERO-BRASANIX")


    End Function
    ''' <summary>
    ''' Paid-licence check. The server's licence file for the key must exist and carry an expiry
    ''' date on its third line that is not before today.
    ''' </summary>
    Public Function Function_verification_PAYANTE(Str_Key As String, Str_Mail As String) As Boolean

        Dim Str_Logiciel As String = "MAKE_PLUGIN"

        Function_verification_PAYANTE = False

        Dim wc As New WebClient
        Dim Txt_site As String

        Try

            ' A missing licence file gives a 404, which is handled in the outer Catch as "licence
            ' not found".
            Dim url As String = ("https://www.vendor.example/Applications/LICENCE/" & Str_Logiciel & "/" & Str_Key & ".DRANERO")
            Txt_site = wc.DownloadString(url) _
                                     .Replace(Convert.ToChar(10) _
                             , vbCrLf) 'Convert vb set new line


            ' For a reply "a\nb\nD", the LF-to-CRLF conversion and a split on CR give "a", "\nb"
            ' and "\nD". Index 2 with its LF removed is D, the expiry date.
            Dim monTableau() As String = Txt_site.Split(vbCr)

            MsgBox("Votre licence est disponible jusqu'au : " & monTableau(2).Replace(vbLf, ""))

            ' The date is parsed with the current culture, and the licence is still valid on the
            ' expiry day itself. If the reply has fewer than three lines, the index error lands in
            ' the outer Catch and is shown as a connection problem.
            If Date.Today > Convert.ToDateTime(monTableau(2).Replace(vbLf, "")) Then

                Call MsgBox("Votre licence est terminée, merci de prendre contact avec l'équipe de DRANERO-BrasaNix")

            Else

                Function_verification_PAYANTE = True

            End If

            ' The information request is wrapped separately so a failure there cannot undo a
            ' result that was already decided.
            Try

                Dim url2 As String = ("https://www.vendor.example/Applications/INFORMATIONS/" & Str_Logiciel & "/" & Str_Key & "/" & Str_Mail)
                Txt_site = wc.DownloadString(url2) _
                                         .Replace(Convert.ToChar(10) _
                                 , vbCrLf) 'Convert vb set new line


                wc.Dispose()

            Catch ex3 As Exception

            End Try

        Catch ex As Exception

            ' The distinction relies on the exception message text, as in the demo check.
            If InStr(ex.Message, "404") <> 0 Then

                Call MsgBox("Licence introuvable merci de prendre contact avec l'équipe de DRANERO-BrasaNix", MsgBoxStyle.Information, "DRANERO-BrasaNix")
                Exit Function

            Else

                Call MsgBox("Impossible de se connecter merci de vérifier votre pare feu ou votre connexion internet", MsgBoxStyle.Information, "DRANERO-BrasaNix")
                Exit Function

            End If

        End Try


    End Function

    ''' <summary>
    ''' Both checks need an email because it is sent in the information URL.
    ''' </summary>
    Private Sub Button_DEMO_Click(sender As Object, e As EventArgs) Handles Button_DEMO.Click

        If TextBox_Email.Text = "" Then

            Call MsgBox("Merci de compléter votre adresse mail", MsgBoxStyle.Information, "DRANERO-BrasaNix")
            Exit Sub

        End If

        ' The version check returns False only when the user accepted opening the download page.
        If Function_Verification_Version_OK(My.Forms.Form_DRANERO_BrasaNix.Label_Version.Text) = False Then
            Call Me.Close()
        End If


        ' On success DialogResult becomes OK; otherwise the dialog closes without it, which tells
        ' the caller that access was refused.
        If Function_verification_DEMONSTRATION(TextBox_Key.Text, TextBox_Email.Text) = True Then

            Me.DialogResult = DialogResult.OK

            Call Me.Close()
        Else

            Call Me.Close()
            Exit Sub

        End If

    End Sub


    ''' <summary>
    ''' Mirrors the demo handler but checks the paid licence instead.
    ''' </summary>
    Private Sub Button_Connexion_PAYANTE_Click(sender As Object, e As EventArgs) Handles Button_Connexion_PAYANTE.Click
        If TextBox_Email.Text = "" Then

            Call MsgBox("Merci de compléter votre adresse mail", MsgBoxStyle.Information, "DRANERO-BrasaNix")
            Exit Sub

        End If


        If Function_Verification_Version_OK(My.Forms.Form_DRANERO_BrasaNix.Label_Version.Text) = False Then
            Call Me.Close()
        End If

        If Function_verification_PAYANTE(TextBox_Key.Text, TextBox_Email.Text) = True Then

            Me.DialogResult = DialogResult.OK

            Call Me.Close()

        Else
            Call Me.Close()
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' Compares the running version label with the server's version file. It returns False only
    ''' after the user agrees to open the download page. A network error or a No answer leaves it
    ''' True, so the program can still be used offline.
    ''' </summary>
    Public Function Function_Verification_Version_OK(Str_Version As String) As Boolean
        Dim Str_Logiciel As String = "MAKE_PLUGIN"
        Function_Verification_Version_OK = True

        Try
            Dim wc As New System.Net.WebClient
            Dim rc As New System.Windows.Forms.RichTextBox

            Function_Verification_Version_OK = True

            Try


                ' This request uses plain http, unlike the licence requests.
                Dim url As String = ("http://www.vendor.example/Applications/Logiciel/" & Str_Logiciel & "/Version.txt")
                rc.Text = wc.DownloadString(url) _
                                         .Replace(Convert.ToChar(10) _
                                 , vbCrLf) 'Convert vb set new line


                wc.Dispose()

                ' The comparison is exact, so a trailing line break or extra space in the server
                ' file counts as a new version.
                If Str_Version <> rc.Text Then

                    If MsgBox("Une nouvelle version est disponible, merci de la télécharger", MsgBoxStyle.YesNo, "DRANERO-BrasaNix") = MsgBoxResult.Yes Then

                        System.Diagnostics.Process.Start("https://shop.vendor.example/setup.exe")
                        Function_Verification_Version_OK = False

                    End If

                End If


            Catch ex As Exception

            End Try

        Catch ex As Exception

        End Try

    End Function


    ''' <summary>
    ''' Every edit, including each keystroke and the assignments made in Load, is saved to the ini
    ''' file at once, so the last typed email is restored next time.
    ''' </summary>
    Private Sub TextBox_Email_TextChanged(sender As Object, e As EventArgs) Handles TextBox_Email.TextChanged


        Dim My_Class_Fichier_Ini As New LanraRel.Class_Fichier_Ini

        My_Class_Fichier_Ini.Function_Save_Valeur_Fichier_INI_XML("SOCIETE", "ACCOUNT-EMAIL", TextBox_Email.Text, My_Class_Fichier_Ini.Path_Myplugin_DRANERO_INI + "DRANERO.ini")


    End Sub

    Private Sub Button_copier_Click(sender As Object, e As EventArgs) Handles Button_copier.Click

        Dim Str_key As String

        Str_key = TextBox_Key.Text

        If Str_key IsNot Nothing Or Str_key <> "" Then


            ' The key is copied as it is currently displayed in the text box.
            Windows.Forms.Clipboard.SetText(Str_key)


        End If

    End Sub

    Private Sub TextBox_Key_TextChanged(sender As Object, e As EventArgs) Handles TextBox_Key.TextChanged

    End Sub

    ''' <summary>
    ''' Closing without setting DialogResult signals to the caller that access was not granted.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click

        Me.Close()

    End Sub

    Private Sub Button_demande_de_prix_Click(sender As Object, e As EventArgs) Handles Button_demande_de_prix.Click
        ' Opens the quote page in the default browser; the dialog stays open.
        System.Diagnostics.Process.Start("https://shop.vendor.example/devis/")
    End Sub
End Class
