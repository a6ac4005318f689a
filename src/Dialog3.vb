''' <summary>
''' Shown when the answer key has been read: 配点 (OK) goes on to the points, 設定 (Retry)
''' returns to the settings and 破棄 (Cancel) drops the read. The buttons carry the results.
''' </summary>
Public Class Dialog3
End Class
