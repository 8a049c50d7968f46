Imports System.Management

Namespace MiscCode
''' <summary>
''' Read-only holder for computer and user details. The getters only return stored fields, so
''' reading a property runs no System.Management query.
''' </summary>
Public Class ComputerInfo

#Region "props"

    ''' <summary>
    ''' The three System.Management fields are private and have no getter, so callers of this class
    ''' can reach only the eight string values below.
    ''' </summary>
    Private m_ComputerSearcher As ManagementObjectSearcher
    Private m_SystemSearcher As ManagementObjectSearcher
    Private m_ComputerObject As ManagementObject
    ''' <summary>
    ''' Each property reads exactly one of these String fields, and a String field holds Nothing
    ''' until assigned, so callers should allow for a Nothing result.
    ''' </summary>
    Private m_ComputerName As String
    Private m_Manufacturer As String
    Private m_Model As String
    Private m_SystemType As String
    Private m_UserName As String
    Private m_Description As String
    Private m_Status As String
    Private m_SystemName As String

#End Region

    ''' <summary>
    ''' The getter hands back the stored reference as is, with no trimming, defaulting or
    ''' formatting, so repeated reads return the same value.
    ''' </summary>
    Public ReadOnly Property ComputerName() As String
        Get
            Return m_ComputerName
        End Get
    End Property

    Public ReadOnly Property Manufacturer() As String
        Get
            Return m_Manufacturer
        End Get
    End Property

    Public ReadOnly Property Model() As String
        Get
            Return m_Model
        End Get
    End Property

    Public ReadOnly Property SystemType() As String
        Get
            Return m_SystemType
        End Get
    End Property

    Public ReadOnly Property UserName() As String
        Get
            Return m_UserName
        End Get
    End Property

    Public ReadOnly Property Description() As String
        Get
            Return m_Description
        End Get
    End Property

    Public ReadOnly Property Status() As String
        Get
            Return m_Status
        End Get
    End Property

    ''' <summary>
    ''' SystemName is kept in its own field apart from ComputerName, and the class makes no link
    ''' between the two values.
    ''' </summary>
    Public ReadOnly Property SystemName() As String
        Get
            Return m_SystemName
        End Get
    End Property


End Class
End Namespace
