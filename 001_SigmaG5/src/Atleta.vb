''' <summary>
''' Holds one athlete's card number, first name, surname, birth date and a preformatted name string,
''' and derives display-name variants from them. The constructor lowercases first name and surname,
''' and each name getter then capitalises only the first letter. The shorter forms are built from
''' CognomeEsteso and Nome. Nominativo_Setting picks one variant from the Name_Format application
''' setting, so changing that setting changes every name read through it.
''' </summary>
Public Class Atleta
    Private _NumeroTessera As String ' Item(0)
    Private _Nome As String ' Item(1)
    Private _Cognome As String ' Item(2)
    Private _DataNascita As Date ' item(3)

    Private _AtletiNominativo As String


    Public ReadOnly Property Nominativo_Setting As String
        Get
            ' Values 0 to 4 and 6 return a built variant, while 5 and any other value return the
            ' stored preformatted string unchanged.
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
                Case Else ' 5
                    Return AtletiNominativo
            End Select
        End Get
    End Property

    Public ReadOnly Property AtletiNominativo() As String
        Get
            Return _AtletiNominativo
        End Get
    End Property

    Public ReadOnly Property Nome() As String
        Get
            ' Substring(0, 1) and Substring(1) need a non-empty name, and an empty string throws
            ' here. For example, "MARIO" is stored as "mario" and returned as "Mario".
            Return _Nome.Substring(0, 1).ToUpper() & _Nome.Substring(1)
        End Get
    End Property

    Public ReadOnly Property Cognome() As String
        Get
            ' A surname over 17 characters is cut to 16 characters plus "..", giving 18
            ' characters. A 17-character surname passes unchanged.
            If CognomeEsteso.Length > 17 Then
                Return CognomeEsteso.Substring(0, 16) & ".."
            Else
                Return CognomeEsteso
            End If
        End Get
    End Property
    Public ReadOnly Property Nome_Cognome() As String
        Get
            Return Nome & " " & CognomeEsteso
        End Get
    End Property
    Public ReadOnly Property CognomeEsteso() As String
        Get
            Return _Cognome.Substring(0, 1).ToUpper() & _Cognome.Substring(1)
        End Get
    End Property


    Public ReadOnly Property Cognome_Nome() As String
        Get
            ' The surname is fully uppercased here, so Rossi Mario becomes "ROSSI Mario".
            Return CognomeEsteso.ToUpper & " " & Nome
        End Get
    End Property


    Public ReadOnly Property Cognome_InizialiNome() As String
        Get
            Return (CognomeEsteso) & " " & (Nome.Substring(0, 1)) & "."
        End Get
    End Property
    Public ReadOnly Property InizialiNome_Cognome() As String
        Get
            Return (Nome.Substring(0, 1)) & ". " & CognomeEsteso
        End Get
    End Property
    Public ReadOnly Property InizialiCognome_Nome() As String
        Get
            ' Gives initials only, for example "R.M." for Rossi Mario.
            Return (CognomeEsteso.Substring(0, 1)) & "." & (Nome.Substring(0, 1)) & "."
        End Get
    End Property
    Public ReadOnly Property NumeroTessera() As String
        Get
            Return _NumeroTessera
        End Get
    End Property
    Public ReadOnly Property age() As Long
        Get
            ' DateDiff by year counts calendar-year boundaries crossed, not completed birthdays.
            ' Someone born 31/12/2000 already gets 1 on 01/01/2001.
            Return DateDiff(DateInterval.Year, _DataNascita, Now)
        End Get
    End Property

    Public Sub New(ByVal pNumeroTessera As String, ByVal pNome As String, ByVal pCognome As String, ByVal pDataNascita As Date, ByVal pAtletiNominativo As String)
        _AtletiNominativo = pAtletiNominativo
        ' Lowercasing here lets the getters above produce a single leading capital whatever case
        ' the caller supplied.
        _Cognome = pCognome.ToLower
        _DataNascita = pDataNascita
        _Nome = pNome.ToLower()
        _NumeroTessera = pNumeroTessera
    End Sub
End Class
