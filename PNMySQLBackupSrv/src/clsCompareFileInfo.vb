''' <summary>
''' Orders files oldest first by last write time, so that MyJob's pruning deletes from the front.
''' </summary>
Public Class clsCompareFileInfo
    Implements IComparer

    Public Function Compare(x As Object, y As Object) As Integer Implements IComparer.Compare
        Return DirectCast(x, IO.FileInfo).LastWriteTime.CompareTo(DirectCast(y, IO.FileInfo).LastWriteTime)
    End Function

End Class
