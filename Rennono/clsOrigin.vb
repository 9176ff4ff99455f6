' Holds a country code and its name as a plain pair of string properties, with no validation or
' database access. Both start as Nothing, and each property returns exactly what was last assigned
' to it.
Option Strict Off
Option Explicit On
Public Class clsOrigin
	'/*--------------------------------------------------------------------*
	'| Declare Variables                                         		  |
	'*--------------------------------------------------------------------*/
	Private mstrCountryCode As String
	''' <summary>
	''' Paired with mstrCountryCode; nothing here keeps the two consistent, so callers set both
	''' together.
	''' </summary>
	Private mstrCountryName As String
	
    '/*--------------------------------------------------------------------*
    '| Property Procedures                                       		  |
    '*--------------------------------------------------------------------*/
    '---------------------------------------------------------------------
    ' CountryCode
    '---------------------------------------------------------------------
    Public Property CountryCode() As String
        Get
            CountryCode = mstrCountryCode
        End Get
        Set(Value As String)
            mstrCountryCode = Value
        End Set
    End Property
    '---------------------------------------------------------------------
    ' CountryName
    '---------------------------------------------------------------------
    Public Property CountryName() As String
        Get
            CountryName = mstrCountryName
        End Get
        Set(Value As String)
            mstrCountryName = Value
        End Set
    End Property
End Class
