Public Class SettingData
    Public UserID As String
    Public Password As String

    ''' <summary>
    ''' VB bounds are last indexes, so this holds four entries, 0 to 3.
    ''' </summary>
    Public PayMethod(3) As String
    ''' <summary>
    ''' This and the next two arrays hold ten entries each, 0 to 9.
    ''' </summary>
    Public BankName(9) As String
    Public ShipName(9) As String
    Public ShipLink(9) As String

    Public CheckEndingConfirm As Boolean    '終了時の確認ダイアログを表示する
    Public CheckFinalConfirm As Boolean     '最終確認ダイアログを表示する
End Class
