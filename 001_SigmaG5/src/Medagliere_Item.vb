''' <summary>
''' One medal table row. Every value is kept as the string given, with no trimming or conversion.
''' Sorting by Oro, Argento, Bronzo or Totale therefore compares text, so "10" comes before "9".
''' </summary>
Public Class Medagliere_Item
    ''' <summary>
    ''' Only New writes these fields, and every property is ReadOnly, so an item cannot change once
    ''' it is built.
    ''' </summary>
    Private _Cod_Classifica As String
    Private _CodSoc As String
    Private _Classifica As String
    Private _Parità As String
    Private _Oro As String
    Private _Argento As String
    Private _Bronzo As String
    Private _Altro As String
    ''' <summary>
    ''' Totale is stored as given, not added up from Oro, Argento, Bronzo and Altro. It can
    ''' therefore disagree with them if a caller passes values that don't match.
    ''' </summary>
    Private _Totale As String

    ''' <summary>
    ''' These club fields are passed through unchanged, next to the counts, for display alongside
    ''' them.
    ''' </summary>
    Private _Denominazione As String
    Private _abbreviazione As String
    Private _codregione As String
    Private _codprovincia As String

    ReadOnly Property cod_classifica() As String
        Get
            Return _Cod_Classifica
        End Get
    End Property
    ReadOnly Property CodSoc() As String
        Get
            Return _CodSoc
        End Get
    End Property
    ReadOnly Property Classifica() As String
        Get
            Return _Classifica
        End Get
    End Property
    ReadOnly Property Parità() As String
        Get
            Return _Parità
        End Get
    End Property
    ReadOnly Property Oro() As String
        Get
            Return _Oro
        End Get
    End Property
    ReadOnly Property Argento() As String
        Get
            Return _Argento
        End Get
    End Property
    ReadOnly Property Bronzo() As String
        Get
            Return _Bronzo
        End Get
    End Property
    ReadOnly Property Altro() As String
        Get
            Return _Altro
        End Get
    End Property
    ReadOnly Property Totale() As String
        Get
            Return _Totale
        End Get
    End Property

    ReadOnly Property Denominazione() As String
        Get
            Return _Denominazione
        End Get
    End Property
    ReadOnly Property abbreviazione() As String
        Get
            Return _abbreviazione
        End Get
    End Property
    ReadOnly Property codregione() As String
        Get
            Return _codregione
        End Get
    End Property
    ReadOnly Property codprovincia() As String
        Get
            Return _codprovincia
        End Get
    End Property

    ''' <summary>
    ''' All parameters are positional strings, so swapping two counts compiles silently. Keep the
    ''' call order Oro, Argento, Bronzo, Altro, Totale.
    ''' </summary>
    Sub New(ByVal pCod_Classifica As String, ByVal pCodSoc As String, ByVal pClassifica As String, ByVal pParità As String, ByVal pOro As String, ByVal pArgento As String,
            ByVal pBronzo As String, ByVal pAltro As String, ByVal pTotale As String, ByVal pDenominazione As String, ByVal pabbreviazione As String, ByVal pcodregione As String, ByVal pcodprovincia As String)
        ' Each assignment stores the argument as it is. An argument passed as Nothing stays
        ' Nothing, and the matching property then returns Nothing.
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
