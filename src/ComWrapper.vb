''' <summary>
''' Holds one COM object and releases it on Dispose, so callers can scope it with Using;
''' GetComObject returns the same reference, which is Nothing after disposal.
''' </summary>
Friend NotInheritable Class ComWrapper(Of T As Class)
    Implements IDisposable

    Private m_Obj As T

    Public Sub New(ByVal oCOMObject As T)
        If (oCOMObject Is Nothing) Then Throw New ArgumentNullException("@cCOMObject may not be null")
        If (Not oCOMObject.GetType.IsCOMObject) Then Throw New ArgumentOutOfRangeException("@cCOMObject must be a COM Object")
        m_Obj = oCOMObject
    End Sub
    Public Function GetComObject() As T
        Return m_Obj
    End Function
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Clearing m_Obj makes a second Dispose do nothing.
        If Not (m_Obj Is Nothing) Then
            Runtime.InteropServices.Marshal.FinalReleaseComObject(m_Obj)
            m_Obj = Nothing
        End If
    End Sub
End Class
