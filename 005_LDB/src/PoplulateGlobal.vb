' Shared properties give other components one common set of utility objects and a SQLite
' connection. Each property only reads or writes a gobj variable of the same type, with no checks
' or copying. Setting a property replaces the value that every later caller gets.
Imports Utilities.UtilitiesHelper
Imports Finisar.SQLite
Public Class PoplulateGlobal

    'Totally static properties used to communicate with other components
#Region "Public Global Variables"
    ''' <summary>
    ''' Setting Ems replaces gobjLDBUtilityEMS itself, so every reader sees the new object.
    ''' </summary>
    Public Shared Property Ems() As Utilities.UtilitiesHelper.UtilityEMS
        Get
            Return gobjLDBUtilityEMS
        End Get
        Set(ByVal value As Utilities.UtilitiesHelper.UtilityEMS)
            gobjLDBUtilityEMS = value
        End Set
    End Property
    Public Shared Property UtilityScrip() As Utilities.UtilitiesHelper.UtilityScript
        Get
            Return gobjLDBUtilityScript
        End Get
        Set(ByVal value As Utilities.UtilitiesHelper.UtilityScript)
            gobjLDBUtilityScript = value
        End Set
    End Property

    Public Shared Property LoginDetails() As Utilities.UtilitiesHelper.UtilityLoginDetails
        Get
            Return gobjLDBUtilityLoginDetails
        End Get
        Set(ByVal value As Utilities.UtilitiesHelper.UtilityLoginDetails)
            gobjLDBUtilityLoginDetails = value
        End Set
    End Property
    Public Shared Property ConnectionParameters() As Utilities.UtilitiesHelper.UtilityConnParameters
        Get
            Return gobjLDBUtilityConnParameters
        End Get
        Set(ByVal value As Utilities.UtilitiesHelper.UtilityConnParameters)
            gobjLDBUtilityConnParameters = value
        End Set
    End Property
    ''' <summary>
    ''' The getter does not create or open the connection, so it returns Nothing until a caller
    ''' assigns one.
    ''' </summary>
    Public Shared Property SQLLiteUserScreenFieldsCon() As SQLiteConnection
        Get
            Return gobjSQLLiteUserScreenFieldsCon
        End Get
        Set(ByVal value As SQLiteConnection)
            gobjSQLLiteUserScreenFieldsCon = value
        End Set
    End Property


#End Region


End Class
