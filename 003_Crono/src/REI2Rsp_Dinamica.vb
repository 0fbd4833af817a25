''' <summary>
''' Parses a dynamic response line into fixed-width fields once, in the constructor, and exposes
''' them as read-only properties. By offset the layout is machine address 1, requester 2, bib 3 to
''' 7, kind 8, time 9 to 17, days 19, _Turno 20 to 22, lap 23 to 25 and positions 26 to 28, with
''' offset 18 skipped. A line shorter than 29 characters, or non-digit time characters, makes the
''' constructor throw.
''' </summary>
Public Class REI2Rsp_Dinamica : Inherits REI2Message

    Private _IndirizzoMacchina As String
    Private _IdentificativoRichiedente As String
    Private _NumeroPettorale As String
    Private _TipoInformazione As Char
    Private _Tempo As TimeSpan
    Private _NGiorni As String
    Private _Turno As String
    Private _Giro As String
    Private _PosizioneConcorrenti As String
    Public ReadOnly Property NumeroPettorale As String
        Get
            Return _NumeroPettorale
        End Get
    End Property
    Public ReadOnly Property TipoInformazione As REI2.REI2TipoInfoENUM
        Get
            Return CType(Asc(_TipoInformazione), REI2.REI2TipoInfoENUM)
        End Get
    End Property
    Public ReadOnly Property Tempo As TimeSpan
        Get
            Return _Tempo
        End Get
    End Property
    Public ReadOnly Property Giro As String
        Get
            Return _Giro
        End Get
    End Property
    Public ReadOnly Property Turno As String
        Get
            Return _Turno
        End Get
    End Property
    Public ReadOnly Property posizioneConcorrenti As String
        Get
            Return _PosizioneConcorrenti
        End Get
    End Property
    Public ReadOnly Property numeroGiorni As String
        Get
            Return _NGiorni
        End Get
    End Property

    Public Sub New(pRawBuffer As String)
        MyBase.New(pRawBuffer)

        _IndirizzoMacchina = pRawBuffer.Substring(1, 1)
        _IdentificativoRichiedente = pRawBuffer.Substring(2, 1)
        _NumeroPettorale = pRawBuffer.Substring(3, 5)
        _TipoInformazione = pRawBuffer.Substring(8, 1)
        ' The time field reads as hhmmssfff, so "012345678" gives 1 h 23 min 45 s 678 ms.
        _Tempo = New TimeSpan(0, Int32.Parse(pRawBuffer.Substring(9, 2)), Int32.Parse(pRawBuffer.Substring(11, 2)), Int32.Parse(pRawBuffer.Substring(13, 2)), Int32.Parse(pRawBuffer.Substring(15, 3)))
        _NGiorni = pRawBuffer.Substring(19, 1)
        _Turno = pRawBuffer.Substring(20, 3)
        _Giro = pRawBuffer.Substring(23, 3)
        _PosizioneConcorrenti = pRawBuffer.Substring(26, 3)
    End Sub
End Class
