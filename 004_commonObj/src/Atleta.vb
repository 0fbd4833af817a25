''' <summary>
''' Holds one athlete's card number, names, birth date, a preformatted name and a format code, and
''' derives display names and age from them. The constructor stores first name and surname
''' lowercased, and every name property rebuilds the capital letters from those stored values.
''' Nominativo_Setting then picks one of those forms by the format code fixed at construction.
''' </summary>
Public Class Atleta
    ''' <summary>
    ''' Maps the format code to a name form: 0 is the possibly shortened surname, 1 is surname plus
    ''' first initial, 2 is upper-case surname then name, 3 is the full surname, 4 is initial then
    ''' surname, and 6 is name then surname. Code 5, or any other code, returns AtletiNominativo
    ''' exactly as it was passed in.
    ''' </summary>
    Public ReadOnly Property Nominativo_Setting() As String
        Get
            Select Case _Formato_Nominativo
                Case 0 'cognome
                    Return Cognome
                Case 1 ' cognome i.nome
                    Return Cognome_InizialiNome
                Case 2 ' cognome nome
                    Return Cognome_Nome
                Case 3 'cognome esteso
                    Return CognomeEsteso
                Case 4 'i.nome cognome
                    Return InizialiNome_Cognome
                Case 6 ' nome cognome
                    Return Nome_Cognome
                Case Else
                    Return AtletiNominativo
            End Select
        End Get
    End Property

    Dim _NumeroTessera As String
    Dim _Nome As String
    Dim _Cognome As String
    Dim _DataNascita As Date

    Dim _AtletiNominativo As String
    Dim _Formato_Nominativo As Integer

    ReadOnly Property Data_nascita() As Date
        Get
            Return _DataNascita
        End Get
    End Property

    ReadOnly Property Data_nascita_gg_MM_yyyy() As String
        Get
            Return _DataNascita.ToString("dd/MM/yyyy")
        End Get
    End Property

    ReadOnly Property AtletiNominativo() As String
        Get
            Return _AtletiNominativo
        End Get
    End Property

    ReadOnly Property Nome() As String
        Get
            ' Only the first letter is capitalised, so the stored name needs at least one
            ' character; a stored "abc" is returned as "Abc".
            Return _Nome.Substring(0, 1).ToUpper & _Nome.Substring(1)
        End Get
    End Property
    ReadOnly Property Cognome() As String
        Get
            ' A surname longer than 17 characters is cut to its first 16 and then ".." is added,
            ' giving 18 characters; a 17-character surname is returned whole.
            If CognomeEsteso.Length > 17 Then
                Return CognomeEsteso.Substring(0, 16) + ".."
            Else
                Return CognomeEsteso
            End If
        End Get
    End Property
    ReadOnly Property Nome_Cognome() As String
        Get
            Return Nome & " " & CognomeEsteso
        End Get
    End Property
    ReadOnly Property CognomeEsteso() As String
        Get
            Return _Cognome.Substring(0, 1).ToUpper & _Cognome.Substring(1)
        End Get
    End Property
    ReadOnly Property Cognome_Nome() As String
        Get
            Return CognomeEsteso.ToUpper & " " & Nome
        End Get
    End Property
    ReadOnly Property Cognome_InizialiNome() As String
        Get
            Return CognomeEsteso & " " & Nome.Substring(0, 1) & "."
        End Get
    End Property
    ReadOnly Property InizialiNome_Cognome() As String
        Get
            Return Nome.Substring(0, 1) + ". " + CognomeEsteso
        End Get
    End Property
    ReadOnly Property InizialiCognome_Nome() As String
        Get
            ' Returns both initials with the surname first, so surname "xyz" and name "abc" give
            ' "X.A.".
            Return CognomeEsteso.Substring(0, 1) + "." + Nome.Substring(0, 1) + "."
        End Get
    End Property
    ReadOnly Property NumeroTessera() As String
        Get
            Return _NumeroTessera
        End Get

    End Property

    ReadOnly Property age() As Long
        Get
            ' DateDiff counts year boundaries crossed, not whole years. Someone born in December
            ' and checked the following June gets 1 here, and the next line lowers it to 0 because
            ' the birthday is still ahead.
            Dim anni As Long = DateDiff(DateInterval.Year, _DataNascita.Date, Today)
            If _DataNascita.Date.AddYears(CInt(anni)) > Today Then anni -= 1
            Return anni
        End Get
    End Property

    Sub New(ByVal pNumeroTessera As String, ByVal pNome As String, ByVal pCognome As String, ByVal pDataNascita As Date, ByVal pAtletiNominativo As String, p_Formato_Nominativo As Integer)

        _AtletiNominativo = pAtletiNominativo
        ' Both names are lowercased here, so the properties above control all capitalisation.
        _Cognome = pCognome.ToLower
        _DataNascita = pDataNascita
        _Nome = pNome.ToLower
        _NumeroTessera = pNumeroTessera
        _Formato_Nominativo = p_Formato_Nominativo
    End Sub
End Class
