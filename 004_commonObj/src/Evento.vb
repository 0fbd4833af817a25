' Models one scheduled event of a competition phase and keeps its roster of Partecipante_gara
' entries in step with the owning Gara. The event's identity data (competition code, phase id,
' event id, description) live in an IndiceEvento built by the constructor, and the Manifestazione
' supplies the Gara lookup and the database. refresh asks the Gara to reload, then
' UpdateAfterRefresh compares the Gara's refresh time with the event's own and, when the Gara's is
' newer, pulls from the database the identifiers to flag as DNS. The Get* methods hand back the
' one shared participant list after sorting it in place, so each call reorders what earlier
' callers hold.
Option Strict On
Public Class SingoloEvento
    Public Enum TipoFaseEnum
        Serie = 9
        Qualificazioni = 8
        Batteria = 0
        Sedicesimi = 1
        Quarti = 2
        Semifinale = 3
        Finale = 4
        FinaleConsolazione = 5
    End Enum
    ''' <summary>
    ''' Fixed by the constructor; the two properties below expose it as text in two different forms.
    ''' </summary>
    Private _TipoFase As TipoFaseEnum
    Public ReadOnly Property TipoFase As String
        Get
            ' CType on an enum yields its underlying number as text, not the member name: Finale
            ' gives "4" and Serie gives "9".
            Return CType(_TipoFase, String)
        End Get
    End Property

    Public ReadOnly Property TipoFaseE As String
        Get
            ' Maps the phase to one letter, and the mapping is not one-to-one: Finale and
            ' FinaleConsolazione both give "F", Qualificazioni and Quarti both give "Q", Serie and
            ' Semifinale both give "S". A value outside the enum falls to Case Else and yields a
            ' single space.
            Select Case _TipoFase
                Case TipoFaseEnum.Batteria

                    Return "B"
                Case TipoFaseEnum.Finale

                    Return "F"

                Case TipoFaseEnum.FinaleConsolazione

                    Return "F"

                Case TipoFaseEnum.Qualificazioni

                    Return "Q"

                Case TipoFaseEnum.Quarti

                    Return "Q"

                Case TipoFaseEnum.Sedicesimi

                    Return "E"

                Case TipoFaseEnum.Semifinale

                    Return "S"

                Case TipoFaseEnum.Serie

                    Return "S"

                Case Else
                    Return " "
            End Select


        End Get
    End Property
    ''' <summary>
    ''' Owning event set; it provides the Gara lookup by CodiceGara, the DNS switch and the database
    ''' handle.
    ''' </summary>
    Protected _Manifestazione As Manifestazione
    Protected ReadOnly Property Manifestazione As Manifestazione
        Get
            Return _Manifestazione
        End Get
    End Property
    Public ReadOnly Property EventoId As String
        '  ID Evento sul database delle manifestazioni
        Get
            Return _IndiceEvento.EventoID
        End Get
    End Property

    Private _IndiceEvento As IndiceEvento
    Public ReadOnly Property indiceEvento As IndiceEvento
        Get
            Return _IndiceEvento
        End Get
    End Property


    Public ReadOnly Property CodiceGara As String
        Get
            Return _IndiceEvento.GaraID
        End Get
    End Property
    Public ReadOnly Property FaseID As String

        Get
            Return _IndiceEvento.FaseID
        End Get

    End Property

    ''' <summary>
    ''' Both getter and setter go through the IndiceEvento, so setting a new description also
    ''' changes what ToString returns.
    ''' </summary>
    Public Property Descrizione As String
        Get
            Return _IndiceEvento.Descrizione

        End Get
        Set(value As String)
            _IndiceEvento.Descrizione = value
        End Set
    End Property
    Protected Function GetGara() As Gara
        Return _Manifestazione.getgara(CodiceGara)
    End Function

    ''' <summary>
    ''' Starts as an empty list, so the Nothing branch in the getter runs only after the setter has
    ''' been given Nothing.
    ''' </summary>
    Private _Partecipanti As New List(Of Partecipante_gara)
    Public Property Partecipanti As List(Of Partecipante_gara)
        Get
            ' On rebuild, refresh runs against the new empty list; its DNS pass reads Partecipanti
            ' again, finds a non-Nothing list and so does not recurse, and it has no entries to
            ' flag.
            If _Partecipanti Is Nothing Then
                _Partecipanti = New List(Of Partecipante_gara)
                refresh()
            End If
            ' Each read re-sorts the shared list in place with comparer key 0; if the comparer
            ' throws, a message box is shown and the list is returned in its current order.
            Try
                _Partecipanti.Sort(New Partecipante_Sort(0))
            Catch ex As Exception
                MsgBox("unable to sort Partecipanti su ordine di partenza))")
            End Try
            Return _Partecipanti
        End Get
        Set(value As List(Of Partecipante_gara))
            _Partecipanti = value
        End Set
    End Property
    ''' <summary>
    ''' pFaseId and pEventoId are trimmed, so they must not be Nothing; the other strings reach
    ''' IndiceEvento as given.
    ''' </summary>
    Public Sub New(ByVal pManifestazione As Manifestazione, ByVal pdata As String, ByVal pora As String, ByVal pdescrizione As String, ByVal pCodiceGara As String, ByVal pEventoId As String, ByVal pFaseId As String, ByVal p_TipoFase As TipoFaseEnum)
        _IndiceEvento = New IndiceEvento(pCodiceGara, pFaseId.Trim, pEventoId.Trim, pdescrizione, pdata, pora)
        _Manifestazione = pManifestazione
        _TipoFase = p_TipoFase
        ' Nothing for a DateTime is DateTime.MinValue, so the first UpdateAfterRefresh applies the
        ' update whenever the Gara reports a later refresh time.
        _LastRefresh = Nothing
    End Sub
    Public Overrides Function ToString() As String

        Return Descrizione
    End Function
    Private _LastRefresh As DateTime
    ''' <summary>
    ''' Returns True only when the Gara was refreshed after this event last updated. In that case
    ''' the DNS flags are reapplied and the event's timestamp becomes the current time, so a repeat
    ''' call returns False until the Gara's time moves past that.
    ''' </summary>
    Public Function UpdateAfterRefresh() As Boolean
        Dim g As Gara = _Manifestazione.getgara(CodiceGara)
        If g.Lastrefresh > _LastRefresh Then
            updateFGDNS(g)
            _LastRefresh = Now()
            Return True
        End If

        Return False
    End Function

    Public Function refresh() As Boolean
        ' Order matters: the Gara must reload first so that its refresh time is newer than the
        ' event's when the comparison runs.
        _Manifestazione.getgara(CodiceGara).Refresh()
        Return UpdateAfterRefresh()
    End Function
    ''' <summary>
    ''' Returns the same list object that Partecipanti holds, re-sorted with key 4; a later read of
    ''' Partecipanti puts it back in key 0 order.
    ''' </summary>
    Public Function GetPartecipanti_Presentazione() As List(Of Partecipante_gara)
        Dim List_ As List(Of Partecipante_gara)
        List_ = Partecipanti
        List_.Sort(New Partecipante_Sort(4))
        Return List_
    End Function
    Public Function GetPartecipanti_Risultati(IsAscending As Boolean) As List(Of Partecipante_gara)
        Dim List_ As List(Of Partecipante_gara)
        List_ = Partecipanti
        ' IsAscending picks comparer key 5, otherwise key 6; either way the shared list is sorted
        ' in place.
        If IsAscending Then

            List_.Sort(New Partecipante_Sort(5))
        Else
            List_.Sort(New Partecipante_Sort(6))
        End If

        Return List_
    End Function
    ''' <summary>
    ''' Uses the same key 4 as GetPartecipanti_Presentazione, so both give the same order.
    ''' </summary>
    Public Function GetPartecipanti_ClassificaF() As List(Of Partecipante_gara)
        Dim List_ As List(Of Partecipante_gara)
        List_ = Partecipanti
        List_.Sort(New Partecipante_Sort(4))
        Return List_
    End Function

    ''' <summary>
    ''' Scans the list linearly and compares trimmed identifiers on both sides, so "12 " matches "
    ''' 12". Returns the first match, or Nothing when none matches. Reading Partecipanti here also
    ''' re-sorts the list.
    ''' </summary>
    Public Function GetPartecipanteByPettorale(ByVal Pettorale As String) As Partecipante
        Dim t As Partecipante_gara = Nothing
        For Each pg As Partecipante_gara In Partecipanti
            If pg.identificativoGara.Trim = Pettorale.Trim Then
                t = pg
                Exit For
            End If
        Next

        Return t
    End Function

    Private Sub updateFGDNS(g As Gara)

        ' Runs only when the event set enables DNS handling; the database is queried with this
        ' Gara and the event's numeric phase id.
        If _Manifestazione.is_DNSEnabled Then
            Dim l As List(Of String) = _Manifestazione.DB.Get_updateFGDNS(g, indiceEvento.nFaseID)
            For Each s As String In l
                updatePartecipanti(s)
            Next
        End If

    End Sub
    Private Sub updatePartecipanti(Pettorale As String)

        Pettorale = Pettorale.Trim
        ' Blank identifiers are ignored. Every participant whose trimmed identifier matches is
        ' flagged, not just the first one, and this method only sets the flag and never clears it.
        If Not Pettorale = "" Then


            For Each p As Partecipante_gara In Partecipanti
                If p.identificativoGara.Trim = Pettorale Then
                    p.is_RitiratoDNS = True

                End If
            Next

        End If
    End Sub
End Class
#Region "sotto-classi"
''' <summary>
''' Adds a wind value that the constructor sets to an empty string; the class has no setter for it.
''' </summary>
Public Class SingoloEventoCorsa
    Inherits SingoloEvento

    Private _Vento As String
    Public ReadOnly Property Vento As String
        Get
            Return _Vento
        End Get
    End Property

    Public Sub New(ByVal pManifestazione As Manifestazione, ByVal pdata As String, ByVal pora As String, ByVal pdescrizione As String, ByVal pCodiceGara As String, ByVal pEventoId As String, ByVal pFaseId As String, ByVal p_TipoFase As TipoFaseEnum)
        MyBase.New(pManifestazione, pdata, pora, pdescrizione, pCodiceGara, pEventoId, pFaseId, p_TipoFase)

        _Vento = ""
    End Sub
End Class

Public Class SingoloEventoLancio
    Inherits SingoloEvento

    Public Sub New(ByVal pManifestazione As Manifestazione, ByVal pdata As String, ByVal pora As String, ByVal pdescrizione As String, ByVal pCodiceGara As String, ByVal pEventoId As String, ByVal pFaseId As String, ByVal p_TipoFase As TipoFaseEnum, ByVal p_Formato_Nominativo As Integer)
        MyBase.New(pManifestazione, pdata, pora, pdescrizione, pCodiceGara, pEventoId, pFaseId, p_TipoFase)

    End Sub
End Class

Public Class SingoloEventoAlto
    Inherits SingoloEvento

    Public Sub New(ByVal pManifestazione As Manifestazione, ByVal pdata As String, ByVal pora As String, ByVal pdescrizione As String, ByVal pCodiceGara As String, ByVal pEventoId As String, ByVal pFaseId As String, ByVal p_TipoFase As TipoFaseEnum)
        MyBase.New(pManifestazione, pdata, pora, pdescrizione, pCodiceGara, pEventoId, pFaseId, p_TipoFase)

    End Sub
End Class

''' <summary>
''' Same shape as SingoloEventoCorsa: the wind value starts as an empty string and has no setter.
''' </summary>
Public Class SingoloEventoStaffetta
    Inherits SingoloEvento

    Private _Vento As String
    Public ReadOnly Property Vento As String
        Get
            Return _Vento
        End Get
    End Property

    Public Sub New(ByVal pManifestazione As Manifestazione, ByVal pdata As String, ByVal pora As String, ByVal pdescrizione As String, ByVal pCodiceGara As String, ByVal pEventoId As String, ByVal pFaseId As String, ByVal p_TipoFase As TipoFaseEnum)
        MyBase.New(pManifestazione, pdata, pora, pdescrizione, pCodiceGara, pEventoId, pFaseId, p_TipoFase)

        _Vento = ""
    End Sub



End Class
#End Region
