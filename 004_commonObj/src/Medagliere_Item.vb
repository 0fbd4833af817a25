''' <summary>
''' One row of the medal table as read from the database. Positions and counts are strings, so
''' sorting on them compares text: "10" comes before "9". The object is immutable after
''' construction.
''' </summary>
Public Class Medagliere_Item
    ''' <summary>
    ''' Each backing field is written only by the constructor below and read back unchanged by its
    ''' matching property. Null or empty arguments are kept and returned as they are.
    ''' </summary>
    Private _Cod_Classifica As String
    Private _CodSoc As String
    Private _Classifica As String
    Private _Parità As String
    ''' <summary>
    ''' Medal counts stay text. With two String operands VB's + joins them, so adding Oro "3" to
    ''' Argento "2" gives "32" unless both are parsed to numbers first.
    ''' </summary>
    Private _Oro As String
    Private _Argento As String
    Private _Bronzo As String
    Private _Altro As String
    ''' <summary>
    ''' Nothing here checks that Totale equals the sum of Oro, Argento, Bronzo and Altro. It holds
    ''' whatever string was passed.
    ''' </summary>
    Private _Totale As String
    Private _Denominazione As String
    Private _abbreviazione As String
    Private _codregione As String
    Private _codprovincia As String

    ''' <summary>
    ''' Property names differ from their fields only in case and the leading underscore. For
    ''' example, cod_classifica returns _Cod_Classifica with no conversion.
    ''' </summary>
    Public ReadOnly Property cod_classifica As String
        Get
            Return _Cod_Classifica
        End Get
    End Property

    Public ReadOnly Property CodSoc As String
        Get
            Return _CodSoc
        End Get
    End Property

    Public ReadOnly Property Classifica As String
        Get
            Return _Classifica
        End Get
    End Property

    ''' <summary>
    ''' Parità is stored apart from Classifica. Rows with equal Classifica strings are not linked or
    ''' compared here.
    ''' </summary>
    Public ReadOnly Property Parità As String
        Get
            Return _Parità
        End Get
    End Property

    Public ReadOnly Property Oro As String
        Get
            Return _Oro
        End Get
    End Property

    Public ReadOnly Property Argento As String
        Get
            Return _Argento
        End Get
    End Property

    Public ReadOnly Property Bronzo As String
        Get
            Return _Bronzo
        End Get
    End Property

    Public ReadOnly Property Altro As String
        Get
            Return _Altro
        End Get
    End Property

    Public ReadOnly Property Totale As String
        Get
            Return _Totale
        End Get
    End Property

    Public ReadOnly Property Denominazione As String
        Get
            Return _Denominazione
        End Get
    End Property
    Public ReadOnly Property abbreviazione As String
        Get
            Return _abbreviazione
        End Get
    End Property
    Public ReadOnly Property codregione As String
        Get
            Return _codregione
        End Get
    End Property
    Public ReadOnly Property codprovincia As String
        Get
            Return _codprovincia
        End Get
    End Property
    ''' <summary>
    ''' Thirteen positional string arguments: swapping two is not caught by the compiler.
    ''' </summary>
    Public Sub New(pCod_Classifica As String, pCodSoc As String, pClassifica As String, pParità As String, pOro As String, pArgento As String, pBronzo As String, pAltro As String, pTotale As String, pDenominazione As String, pabbreviazione As String, pcodregione As String, pcodprovincia As String)
        ' Assignments follow parameter order one to one. No argument is checked, trimmed or
        ' parsed, so the object mirrors its inputs exactly.
        _Cod_Classifica = pCod_Classifica
        _CodSoc = pCodSoc
        _Classifica = pClassifica
        _Parità = pParità
        _Oro = pOro
        _Argento = pArgento
        _Bronzo = pBronzo
        _Altro = pAltro
        _Totale = pTotale
        _Denominazione = pDenominazione
        _abbreviazione = pabbreviazione
        _codregione = pcodregione
        _codprovincia = pcodprovincia
    End Sub

End Class
