' Re-raises site_map's RequestGetData and UrlChanged events to this control's own listeners,
' passing IsUpload through unchanged.
Partial Public Class DC_pagemap
    Public Event RequestGetData()
    Private Sub OnRequestGetData() Handles site_map.RequestGetData
        RaiseEvent RequestGetData()
    End Sub

    Public Event UrlChanged(ByVal IsUpload As Boolean)
    Private Sub OnUrlChanged(ByVal IsUpload As Boolean) Handles site_map.UrlChanged
        RaiseEvent UrlChanged(IsUpload)
    End Sub
End Class
