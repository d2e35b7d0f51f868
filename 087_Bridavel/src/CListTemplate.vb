''' <summary>
''' Plain data holder for one template entry: seven string properties with no logic, so any checking
''' or conversion of these values is left to the code that fills and reads them.
''' </summary>
Public Class CListTemplate
    Property number As String                                     'Job(Index)
    Property name As String                                       'Template Name
    Property shape As String                                      'Shape
    Property point As String                                      '3点以外は空白
    Property hokan As String                                      '補間(曲線,P2P)
    Property reverse As String                                    '反転(X)
    Property honbun As String                                     '本文
End Class
