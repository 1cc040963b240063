Imports System.Net
Imports System.IO

''' <summary>
''' Streams an HTTP response to a file in 4096-byte chunks, tracking a running byte count, a
''' percentage of the reported length and a speed estimate. Both streams are closed in Finally even
''' when a read or write throws, and the exception then propagates to the caller.
''' </summary>
Module mdlDownload

    Sub DownloadFile(ByVal httpPath As String, ByVal storePath As String)
        Dim hwReq As HttpWebRequest
        Dim hwRes As HttpWebResponse
        hwReq = HttpWebRequest.Create(httpPath)
        hwRes = hwReq.GetResponse
        Dim downloadSpeed As Double = -1
        Dim fileSize As Double = hwRes.ContentLength
        Dim fsOut As New FileStream(storePath, FileMode.Create)
        Dim watch As New Stopwatch
        Dim bytesRead As Integer = 0
        Dim bytesInBuffer As Integer
        Dim percentage As Short
        Dim measuringCounter As Integer = 0
        Try
            Do
                watch.Start()
                Dim bytBuffer(4095) As Byte
                bytesInBuffer = hwRes.GetResponseStream.Read(bytBuffer, 0, 4096)
                bytesRead += bytesInBuffer
                If fileSize > 0 Then
                    ' ContentLength is -1 when no length is sent, so the percentage is computed
                    ' only when positive; e.g. 8192 of 32768 bytes gives 25.
                    percentage = CShort(((bytesRead * 100.0) / fileSize))
                End If
                If bytesInBuffer = 0 Then
                    Exit Do
                End If
                fsOut.Write(bytBuffer, 0, bytesInBuffer)
                watch.Stop()
                measuringCounter += 1
                If measuringCounter >= 5 Then
                    ' << binds looser than *, so this is 20 << 10 = 20480 bytes, the size of five
                    ' full buffers, divided by the seconds timed over those five reads.
                    downloadSpeed = (20 * 1 << 10) / (watch.ElapsedMilliseconds / 1000)
                    watch.Reset()
                    measuringCounter = 0
                End If
            Loop
        Finally
            hwRes.GetResponseStream.Close()
            fsOut.Close()
        End Try

    End Sub

End Module
