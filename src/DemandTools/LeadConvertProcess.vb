' Declares private fields for a lead conversion's status, percent done, time remaining, lead
' counts and batch size.
Imports salesforce.Sforce

Public Class LeadConvertProcess

    Private _mStatus As String
    Private _mPercentDone As Double
    Private _mTimeRemaining As TimeSpan
    Private _mTotalLeadsToConvert
    Private _mCurrentLeadConverting
    Private _mBatchSize

End Class
