' Turns bytes read from a NetworkStream into string messages, which are queued on the object
' itself, and prepares outgoing bytes for writing. The base class treats whatever is in the buffer
' after a read as one message and sends bytes unchanged. The EOL subclass splits on a one- or
' two-byte terminator and appends that terminator when sending. readStream drives the cycle: it
' reads into m_buffer after m_bff_idx, then asks Buffer_Has_MessageLenReady for the length of a
' complete message and Get_msg_from_Buffer to take it out, repeating until no message is ready. A
' subclass changes the framing by overriding those two methods and preparePacket.
Imports System.Text
Imports System.Net.Sockets

Public Class TCP_Connection_Buffer
    Inherits Queue(Of String)

    Public Enum Bff_Type_ENUM
        NOHDR = 0
        HDR1 = 1
        HDR2 = 2
        HDR3 = 3
        HDR4 = 4
        HDR5 = 5
        EOL1 = 51
        EOL2 = 52
    End Enum

    Protected m_buffer() As Byte
    Protected m_bff_idx As Integer = 0
    Protected m_max_msgs As Integer = 0

    Protected bff_Type As Bff_Type_ENUM = Bff_Type_ENUM.NOHDR

    Public ReadOnly Property bff_size As Integer
        Get
            Return m_buffer.Length
        End Get
    End Property

    Public Sub New(ByVal p_bff_size As Integer, p_max_msgs As Integer)
        'non dovrebbe essere piu grande della banda 4800*10b/sec = 480 b/sec
        'e 0.3 sec e il tempo di refresh del cronometro nell'impianto
        ReDim m_buffer(p_bff_size)
        m_max_msgs = p_max_msgs
    End Sub

    ''' <summary>
    ''' Encodes the text as UTF-8 and passes it to the byte overload. Any exception, including one
    ''' from encoding, gives False.
    ''' </summary>
    Public Function send(ByVal msg As String, ByVal ns As NetworkStream) As Boolean
        Try
            Dim sendBytes As Byte() = Encoding.UTF8.GetBytes(msg)
            Return send(sendBytes, ns)
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Function send(ByVal sendBytes As Byte(), ByVal ns As NetworkStream) As Boolean
        Try
            ' The framing step runs before the write, so the EOL subclass adds its terminator
            ' here.
            sendBytes = preparePacket(sendBytes)
            ns.Write(sendBytes, 0, sendBytes.Length)
            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Returns False when the buffer is already full, when the peer has closed (a read of zero
    ''' bytes), or on an exception. The last two cases also close the stream. The lock on this
    ''' object keeps two readers from writing into m_buffer at the same time.
    ''' </summary>
    Public Function readStream(ByVal ns As NetworkStream) As Boolean
        readStream = True
        SyncLock Me
            If m_buffer Is Nothing Then Exit Function

            If m_bff_idx >= bff_size Then
                'pieno
                readStream = False
                Exit Function
            End If

            Try
                Dim br As Integer = 0
                br = ns.Read(m_buffer, m_bff_idx, bff_size - m_bff_idx)    ' (pnt A) 

                If br = 0 Then
                    ns.Close()
                    Return False
                End If

                'anche con br <bff_size-m_bff_idx potrebbe ancora essere completato 
                'es messaggio frazionato sul socket tra 2 read
                m_bff_idx += br

                Dim msgEndLen As Integer = 0
                'altro giro
                Do
                    ' Each pass removes one complete message. The loop stops when the override
                    ' returns 0 or -1.
                    msgEndLen = Buffer_Has_MessageLenReady()
                    If msgEndLen > 0 Then
                        Dim dataPack() As Byte = Get_msg_from_Buffer(msgEndLen)
                        If dataPack.Length > 0 Then
                            Me.Enqueue(Encoding.UTF8.GetString(dataPack))
                            ' Moves the fill index back by the bytes consumed, so it points again
                            ' at the first free byte after the remaining data.
                            m_bff_idx -= msgEndLen
                            If m_bff_idx < 0 Then m_bff_idx = 0
                        End If
                    End If
                Loop While msgEndLen > 0

            Catch e As Exception
                readStream = False
                ns.Close()
            End Try
        End SyncLock

    End Function

    ''' <summary>
    ''' Copies the first idx bytes and leaves m_buffer unshifted. The base class can do this because
    ''' idx is always the whole fill, which drops m_bff_idx to 0.
    ''' </summary>
    Protected Overridable Function Get_msg_from_Buffer(ByVal idx As Integer) As Byte()
        Dim l_buffer(idx - 1) As Byte
        Array.Copy(m_buffer, l_buffer, idx)
        Return l_buffer
    End Function

    ''' <summary>
    ''' Counts every byte received so far as one message, so after one extraction the fill is 0 and
    ''' readStream's loop ends.
    ''' </summary>
    Protected Overridable Function Buffer_Has_MessageLenReady() As Integer
        Return m_bff_idx
    End Function

    Protected Overridable Function preparePacket(ByVal sendBytes As Byte()) As Byte()
        Return sendBytes
        'manda tutto il buffer
    End Function

End Class

Public Class TCP_Connection_Buffer_EOL
    Inherits TCP_Connection_Buffer

    Private m_Eol() As Byte
    Public Const EOM As Byte = &HFE

    Protected Overrides Function preparePacket(sendBytes() As Byte) As Byte()
        Dim n_sendBytes(sendBytes.Length + m_Eol.Length - 1) As Byte
        sendBytes.CopyTo(n_sendBytes, 0)
        m_Eol.CopyTo(n_sendBytes, sendBytes.Length)
        Return n_sendBytes
    End Function

    ReadOnly Property EOL() As Byte()
        Get
            Return m_Eol
        End Get
    End Property

    Public Sub New(p_bff_size As Integer, p_max_msgs As Integer, EOL_Char As Byte)
        MyBase.New(p_bff_size, p_max_msgs)
        ReDim m_Eol(0)
        m_Eol(0) = EOL_Char
        bff_Type = Bff_Type_ENUM.EOL1
    End Sub

    Public Sub New(p_bff_size As Integer, p_max_msgs As Integer, EOL_Char As Byte, EOL_char2 As Byte)
        MyBase.New(p_bff_size, p_max_msgs)
        ReDim m_Eol(1)
        m_Eol(0) = EOL_Char
        m_Eol(1) = EOL_char2
        bff_Type = Bff_Type_ENUM.EOL2
    End Sub

    ''' <summary>
    ''' Returns the message length including the terminator, or -1. Example with a two-byte
    ''' terminator X Y, buffer "ABXYCD" and fill 6: X is found at 2, Y follows it, and the method
    ''' returns 2 + 2 = 4.
    ''' </summary>
    Protected Overrides Function Buffer_Has_MessageLenReady() As Integer
        'ricerca EOL eventualmente a partire da 
        Dim idx_1 As Integer = Array.IndexOf(m_buffer, EOL(0))
        Dim found As Boolean = False
        If EOL.Length > 1 Then
            While idx_1 >= 0 And Not found
                found = True
                For i = 1 To EOL.Length - 1
                    ' A match whose second byte would fall past the buffer end is rejected, and
                    ' the search resumes after that position.
                    If idx_1 + i >= bff_size OrElse m_buffer(idx_1 + i) <> EOL(i) Then
                        found = False
                        Exit For
                    End If
                Next
                If Not found Then
                    idx_1 = Array.IndexOf(m_buffer, EOL(0), idx_1 + 1)
                End If
            End While
        Else
            If idx_1 >= 0 Then found = True
        End If
        Return If(found, idx_1 + EOL.Length, -1)
    End Function

    Protected Overrides Function Get_msg_from_Buffer(ByVal idx As Integer) As Byte()
        ' When the terminator sits at index 0, this one-element array is returned as it stands, so
        ' the caller still enqueues it.
        Dim l_buffer(0) As Byte
        idx = idx - EOL.Length
        If idx >= 0 Then
            If idx > 0 Then
                ReDim l_buffer(idx - 1)
                Array.Copy(m_buffer, l_buffer, idx)
            End If

            ' Shifts the rest of the data to the front. In the earlier example, "CD" moves to 0..1
            ' and the end is 6 - 4 = 2. Clearing from that end matters because the terminator
            ' search scans the whole array, so stale bytes would be matched again.
            Array.Copy(m_buffer, idx + EOL.Length, m_buffer, 0, bff_size - (idx + EOL.Length))
            Dim l_end As Integer = Math.Max(0, m_bff_idx - (idx + EOL.Length))
            Array.Clear(m_buffer, l_end, bff_size - l_end)
        End If
        Return l_buffer

    End Function

End Class

Public Class TCP_Connection_Buffer_hdr
    Inherits TCP_Connection_Buffer

    ''' <summary>
    ''' The header sizes are not stored. No method is overridden, so framing stays that of the base
    ''' class.
    ''' </summary>
    Public Sub New(p_bff_size As Integer, p_max_msgs As Integer, hdr_Total_lenght As Integer, msg_lenght_offset As Integer)
        MyBase.New(p_bff_size, p_max_msgs)

        bff_Type = Bff_Type_ENUM.HDR1
    End Sub

End Class
