''' <summary>
''' Holds an athlete's card number, names, birth date and a stored display name, and derives several
''' name formats from them; Nominativo_Setting picks one format from the Name_Format application
''' setting.
''' </summary>
Public Class Atleta
    Private _NumeroTessera As String
    Private _Nome As String
    Private _Cognome As String
    Private _DataNascita As Date
    Private _AtletiNominativo As String
    ''' <summary>
    ''' Setting value 5, and any value other than 0 to 4 and 6, falls through to the stored
    ''' AtletiNominativo; InizialiCognome_Nome is not one of the choices.
    ''' </summary>
    ReadOnly Property Nominativo_Setting As String

        Get
            Select Case My.Settings.Name_Format
                Case 0
                    Return Cognome
                Case 1
                    Return Cognome_InizialiNome
                Case 2
                    Return Cognome_Nome
                Case 3
                    Return CognomeEsteso
                Case 4
                    Return InizialiNome_Cognome
                Case 6
                    Return Nome_Cognome
                Case Else
                    Return AtletiNominativo
            End Select

        End Get

    End Property
    ReadOnly Property AtletiNominativo As String
        Get
            Return _AtletiNominativo
        End Get
    End Property
    ReadOnly Property Nome As String
        Get
            Return _Nome
        End Get
    End Property
    ReadOnly Property Cognome As String
        Get
            ' Surnames longer than 17 characters are cut to 16 characters plus two dots, so an
            ' 18-character surname comes back 18 characters long, while a 17-character one is
            ' returned whole.
            If _Cognome.Length > 17 Then
                Return _Cognome.Substring(0, 16) + ".."
            Else
                Return _Cognome
            End If
        End Get
    End Property
    ReadOnly Property Nome_Cognome As String
        Get
            Return _Nome + " " + _Cognome
        End Get
    End Property

    ReadOnly Property CognomeEsteso As String
        Get
            Return _Cognome
        End Get
    End Property

    ReadOnly Property Cognome_Nome As String
        Get
            Return _Cognome + " " + _Nome
        End Get
    End Property
    ReadOnly Property Cognome_InizialiNome As String
        Get
            ' Takes the first letter of the name, so an empty name raises an exception here and in
            ' the initial-based formats below.
            Return _Cognome + " " + _Nome.Substring(0, 1) + "."
        End Get
    End Property

    ReadOnly Property InizialiNome_Cognome As String
        Get
            Return _Nome.Substring(0, 1) + ". " + _Cognome
        End Get
    End Property

    ReadOnly Property InizialiCognome_Nome As String
        Get
            Return _Cognome.Substring(0, 1) + "." + _Nome.Substring(0, 1) + "."
        End Get
    End Property

    ReadOnly Property NumeroTessera As String
        Get
            Return _NumeroTessera
        End Get
    End Property
    ReadOnly Property age As Long
        Get
            ' DateDiff by year counts calendar year boundaries crossed, not full years lived, so
            ' someone born on the last day of a year is 1 the next day.
            Return DateDiff(DateInterval.Year, _DataNascita, Date.Now)
        End Get
    End Property
    Sub New(pNumeroTessera As String, pNome As String, pCognome As String, pDataNascita As Date, pAtletiNominativo As String)
        _AtletiNominativo = pAtletiNominativo
        _Cognome = pCognome
        _DataNascita = pDataNascita
        _Nome = pNome
        _NumeroTessera = pNumeroTessera

    End Sub
End Class
