Imports Unikey
Imports Unikey.Net

''' <summary>
''' Licence par clef USB (dongle Unikey) : recherche du dongle, lecture de sa date de fin et de son
''' numéro. Sans dongle la licence n'est pas valide et les informations restent vides.
''' </summary>
Public Class Class_DRANERO

    ''' <summary>
    ''' Vrai seulement si un dongle est branché et s'ouvre. Avec Bool_controle_date, sa date de fin
    ''' doit aussi être lisible et pas encore passée.
    ''' </summary>
    Public Function Verification_key(ByVal Bool_controle_date As Boolean) As Boolean
        If Bool_controle_date = False Then Return Lire_dongle(False) <> ""

        Dim Date_fin As Date
        If Date.TryParse(Lire_dongle(True), Date_fin) = False Then Return False
        Return Date_fin >= Date.Today
    End Function

    Public Function Str_date_fin() As String
        Return Lire_dongle(True)
    End Function

    Public Function Str_SID() As String
        Return Lire_dongle(False)
    End Function

    Public Function Str_Date_actuelle() As String
        Return Date.Today.ToShortDateString
    End Function

    ''' <summary>
    ''' Ouvre le premier dongle trouvé et lit sa date de fin (Bool_date) ou son numéro.
    ''' Renvoie "" si aucun dongle n'est trouvé ou si la lecture échoue.
    ''' </summary>
    Private Function Lire_dongle(ByVal Bool_date As Boolean) As String
        Dim Liste_dongle As UnikeyDongle() = UnikeyDongle.Find()
        If Liste_dongle.Length = 0 Then Return ""

        Dim Dongle As UnikeyDongle = Liste_dongle(0)
        Try
            Dongle.Open()
            If Bool_date Then Return Dongle.ReadEndDate()
            Return Dongle.ReadNumber()
        Catch ex As UnikeyException
            Return ""
        Finally
            Dongle.Close()
        End Try
    End Function

End Class
