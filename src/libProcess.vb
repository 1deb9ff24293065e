' Releases a COM object completely, then clears the caller's ByRef reference and forces a garbage
' collection and finalizer run, which happens even if the release throws.
Imports System.Runtime.InteropServices

Imports Microsoft.Win32

Module libProcess
    Public Sub ReleaseComObject(ByRef objAppl As Object)
        If Not objAppl Is Nothing Then
            Try
                If Marshal.IsComObject(objAppl) Then Marshal.FinalReleaseComObject(objAppl)
            Finally
                objAppl = Nothing
                System.GC.Collect()
                System.GC.WaitForPendingFinalizers()
            End Try
        End If
    End Sub


End Module
