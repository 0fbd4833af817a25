''' <summary>
''' Creating an instance creates or overwrites TraceOutput.txt and makes it the only Trace listener.
''' </summary>
Public Class tracetofile
    Sub New()
        Dim fs As System.IO.Stream = System.IO.File.Create("TraceOutput.txt")
        Dim tr As New System.Diagnostics.TextWriterTraceListener(fs)
        System.Diagnostics.Trace.Listeners.Clear()
        System.Diagnostics.Trace.Listeners.Add(tr)
    End Sub
End Class
