Public Class DisplayLogic_Partecipante_Alto
    Inherits DisplayLogic_Partecipante_Prestazioni

    Dim _GaraAlto As GaraAlto

    ''' <summary>
    ''' Filled in the constructor and read by int_getData, so it must be set before GetData runs.
    ''' </summary>
    Private _Progressione_Atleta() As Progressione

    Dim _NumberofElements As Integer

    Public Sub New(pManifestazione As Manifestazione, PettoraleAtleta As String, pEventoId As IndiceEvento)
        MyBase.New(pManifestazione, PettoraleAtleta, pEventoId)
        _GaraAlto = _Gara
        _NumberofElements = GetNumberofPrestazioni()

    End Sub

    Private Function GetNumberofPrestazioni() As Integer
        Dim progressioni As List(Of Progressione) = _GaraAlto.GetProgressione(_Singoloevento.TipoChar, CType(_Partecipante.Prestazione, cPrestazioneAlto).GruppoProgressione)

        Dim idx0, idx1 As Integer
        Dim _str1, _prestazioni As String
        _prestazioni = CType(_Partecipante.Prestazione, cPrestazioneAlto).Progressioni
        _str1 = _prestazioni
        idx1 = 0
        Dim ArrNulliOrdinato(idx1) As String
        ' Splits the string into three-character chunks. For "XO-XXO": index 0 gives "XO-", index
        ' 3 is at the end so Substring(3) gives "XXO", and index 6 gives "", which ends the loop.
        ' A string shorter than three characters becomes a single chunk.
        For idx0 = 0 To _prestazioni.Length Step 3
            If _prestazioni.Length >= 3 Then
                If idx0 + 3 < _prestazioni.Length Then
                    _str1 = _prestazioni.Substring(idx0, 3)
                Else
                    _str1 = _prestazioni.Substring(idx0)
                End If
            Else
                _str1 = _prestazioni

            End If
            If _str1 = "" Then
                Exit For
            End If
            ReDim Preserve ArrNulliOrdinato(idx1)
            ArrNulliOrdinato(idx1) = _str1
            idx1 += 1
        Next idx0

        ' add Nx
        If ArrNulliOrdinato(ArrNulliOrdinato.Length - 1) <> "XXX" Then
            ReDim Preserve ArrNulliOrdinato(idx1)
            ArrNulliOrdinato(idx1) = ""
            idx1 += 1

        End If

        Dim Fine As Integer = ArrNulliOrdinato.Length - 1
        idx1 = 0
        Dim PrestazioniOrdinate(idx1) As Progressione
        ' Heights are paired in list order and the loop stops once every chunk, plus the extra
        ' slot, has a height.
        For Each p In progressioni
            ReDim Preserve PrestazioniOrdinate(idx1)
            PrestazioniOrdinate(idx1) = p
            PrestazioniOrdinate(idx1).nulli = ArrNulliOrdinato(idx1)

            idx1 += 1
            If idx1 > Fine Then
                Exit For
            End If
        Next


        ' se la prestazione è su sei salti od oltre prendo gli ultimi sei
        If PrestazioniOrdinate.Length > 6 Then
            Dim Inizio As Integer
            Inizio = PrestazioniOrdinate.Length - 6
            ReDim _Progressione_Atleta(6 - 1)
            For I1 As Integer = 0 To 6 - 1
                _Progressione_Atleta(I1) = PrestazioniOrdinate(I1 + Inizio)
            Next
        Else
            _Progressione_Atleta = PrestazioniOrdinate
        End If

        Return _Progressione_Atleta.Length

    End Function

    ''' <summary>
    ''' Returns the base class's row count unchanged; the progression keys do not affect it.
    ''' </summary>
    Protected Overrides Function int_getData(_Manifestazione As Sigma_G5.Manifestazione) As Integer

        Dim idxPrestazione As Integer = MyBase.int_getData(_Manifestazione)

        ' add number of progressioni at the beginning and the end
        For i = 0 To _Progressione_Atleta.Length - 1
            _ResultsData.Add("@@MS" & i + 1 & ".", New commonObj.SubstDataElement(_Progressione_Atleta(i).Misura))
            _ResultsData.Add("@@PR" & i + 1 & ".", New commonObj.SubstDataElement(_Progressione_Atleta(i).nulli))
        Next
        Return idxPrestazione

    End Function
End Class
