' Holds one call-center message record as public fields, from raw text and start date to
' extension, call number, ring and duration counts and flags.
Imports System.Xml.XPath
Imports System.Data.SqlClient

''' <summary>
''' As a Structure, assigning or passing it by value copies all fields, so changing a copy leaves
''' the original unchanged.
''' </summary>
Public Structure TCallCenterMessage
    Public m_sName As String
    Public m_iMessageId As Integer
    Public m_sCo As String
    Public m_sRawMessage As String
    Public m_sStartDate As String
    Public m_sPersianStartDate As String
    Public m_sStartTime As String
    Public m_sExt As String
    Public m_iDirection As Integer
    Public m_sCallNumber As String
    Public m_sCid As String
    Public m_iRing As Integer
    Public m_iDuration As Integer
    Public m_bIsInternal As Boolean
    Public m_bInTransfer As Boolean
    Public m_bIsNotanswered As Boolean
    Public m_iRelatedId As Integer
    Public m_sPalse As String
    Public m_sComment As String

End Structure
