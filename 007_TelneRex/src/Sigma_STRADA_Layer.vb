Imports MySql.Data.MySqlClient
Imports commonObj
Imports zenriTor

''' <summary>
''' Road-race live box (RISULTATISTRADA): while shown it polls the chip-timing database for the
''' passages at one checkpoint reader and fills its rows with them.
''' </summary>
Public Class Sigma_STRADA_Layer
    Inherits Sigma_Layer_Controller

    Private m_Timer As Threading.Timer = Nothing
    Private m_ConnString As String = ""
    Private m_IdLettore As Integer = 0
    Private m_Giro As Integer = 0
    Private m_isLastRequired As Boolean = False
    Private m_PollTime As Integer = 5000
    Private m_isPolling As Integer = 0

    Public Sub New()
        MyBase.New()
    End Sub
    Public Sub New(ByVal p_pos As Point, ByVal p_size As Size, ByVal p_Zorder As Integer, ByVal p_id As String)
        MyBase.New(p_pos, p_size, p_Zorder, p_id)
    End Sub

    ''' <summary>
    ''' Starts polling reader id every poll time. A chip-timing database holds one race, so gara_id
    ''' selects nothing there. Returns "" when the database answers, else the error (and nothing is
    ''' polled).
    ''' </summary>
    Public Function start_reading(ByVal connstring As String, ByVal id As Integer, ByVal gara_id As String) As String
        stop_reading()
        Try
            Using conn As New MySqlConnection(connstring)
                conn.Open()
            End Using
        Catch ex As Exception
            Return ex.Message
        End Try
        m_ConnString = connstring
        m_IdLettore = id
        m_Timer = New Threading.Timer(AddressOf Poll, Nothing, 0, m_PollTime)
        Return ""
    End Function

    Public Sub stop_reading()
        If m_Timer IsNot Nothing Then
            m_Timer.Dispose()
            m_Timer = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Shown with a checkpoint's page (@@INT_ACTION. INIT): reads the checkpoint settings the page
    ''' carries and starts polling.
    ''' </summary>
    Public Overrides Sub isActivateEvent()
        Dim d As Dictionary(Of String, SubstDataElement) = GetDataobj()
        If d Is Nothing OrElse Value(d, "@@INT_ACTION.") <> "INIT" OrElse Value(d, "@@CONNSTRING.") = "" Then Return
        Dim n As Integer
        If Integer.TryParse(Value(d, "@@POLLTIME."), n) AndAlso n > 0 Then m_PollTime = n
        m_Giro = If(Integer.TryParse(Value(d, "@@GIRO."), n), n, 0)
        m_isLastRequired = (Value(d, "@@ISLASTREQUIRED.") = "S")
        start_reading(Value(d, "@@CONNSTRING."), If(Integer.TryParse(Value(d, "@@IDLETTORE."), n), n, 0), Value(d, "@@CODICE."))
    End Sub

    Public Overrides Sub isDeActivateEvent()
        stop_reading()
    End Sub

    Private Shared Function Value(ByVal d As Dictionary(Of String, SubstDataElement), ByVal key As String) As String
        Dim e As SubstDataElement = Nothing
        If d.TryGetValue(key, e) AndAlso e.Text IsNot Nothing Then Return e.Text.Trim
        Return ""
    End Function

    ''' <summary>
    ''' One poll: the page's own data, the reader's name (@@LETTORE.) and one row per passage at the
    ''' reader (at the lap set, if any): @@Z. position at the reader, @@IG. bib, @@PT. race time. With
    ''' ISLASTREQUIRED the latest passages come first.
    ''' </summary>
    Private Sub Poll(ByVal state As Object)
        If Threading.Interlocked.Exchange(m_isPolling, 1) = 1 Then Return
        Try
            Dim d As New Dictionary(Of String, SubstDataElement)(GetDataobj())
            Dim rows As New List(Of String())
            Using conn As New MySqlConnection(m_ConnString)
                conn.Open()
                Using cmd As New MySqlCommand("select descrizione from lettori where id_lettore = @lettore", conn)
                    cmd.Parameters.AddWithValue("@lettore", m_IdLettore)
                    d("@@LETTORE.") = New SubstDataElement(Convert.ToString(cmd.ExecuteScalar()))
                End Using
                Using cmd As New MySqlCommand("select pettorale, tempo from passaggi where id_lettore = @lettore and (@giro = 0 or giro = @giro) order by tempo, id", conn)
                    cmd.Parameters.AddWithValue("@lettore", m_IdLettore)
                    cmd.Parameters.AddWithValue("@giro", m_Giro)
                    Using r As MySqlDataReader = cmd.ExecuteReader()
                        While r.Read()
                            rows.Add({CStr(rows.Count + 1), r("pettorale").ToString, common.convert_Secondi2Tempo(CInt(r("tempo")))})
                        End While
                    End Using
                End Using
            End Using
            If m_isLastRequired Then rows.Reverse()
            For n As Integer = 1 To rows.Count
                d("@@Z." & n) = New SubstDataElement(rows(n - 1)(0))
                d("@@IG." & n) = New SubstDataElement(rows(n - 1)(1))
                d("@@PT." & n) = New SubstDataElement(rows(n - 1)(2))
            Next
            d("@@GRD_MAXROWS.") = New SubstDataElement(CStr(rows.Count))
            If m_Timer IsNot Nothing Then InitData(d)
        Catch ex As Exception
        Finally
            Threading.Interlocked.Exchange(m_isPolling, 0)
        End Try
    End Sub
End Class
