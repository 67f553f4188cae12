''' <summary>
''' Holds plain public fields with no logic or validation; until assigned, the integers read 0, the
''' booleans False and Interval Nothing.
''' </summary>
Public Class DefaultInfo
    Public ClosingDate As Integer
    Public ClosingTime As Integer
    Public NumOfResubmit As Integer
    Public CloseEarly As Boolean
    Public AutoExtension As Boolean
    Public minBidRating As Boolean
    Public Interval As String
    Public FinalCheck As Boolean
    Public Offer As Boolean
    Public Hacoboon As Boolean
    Public badRatingRatio As Boolean
    Public bidCreditLimit As Boolean
End Class
