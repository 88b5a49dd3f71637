' Calls1 maps each row of the Calls table to one object through LINQ to SQL attributes, with one
' property per column. Each setter first compares the new value with the stored one. Only on a
' real change does it raise PropertyChanging, store the value, then raise PropertyChanged, so a
' DataContext tracking the object sees the edit. RecordNum is the identity primary key: the
' database assigns it, and it is copied back after insert.
Option Strict On
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Data
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.Linq.Expressions

<Global.System.Data.Linq.Mapping.TableAttribute(Name:="Calls")>  _
Public Class Calls1
	Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
	
	''' <summary>
	''' A single shared instance with an empty property name serves every changing notification, so
	''' subscribers learn that this entity is about to change but not which property.
	''' </summary>
	Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
	
	Private _TimeStamp As Date
	
	Private _Direction As String
	
	Private _Duration As Integer
	
	Private _LineNum As String
	
	Private _ExtNum As String
	
	Private _PhoneNum As String
	
	Private _Name As String
	
	Private _AcctCode As String
	
	Private _RecordNum As Integer
	
	Public Sub New()
		MyBase.New
	End Sub
	
	''' <summary>
	''' Date is a value type, so this column can never hold Nothing; a new object starts at
	''' Date.MinValue until it is assigned.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TimeStamp", DbType:="DateTime NOT NULL")>  _
	Public Property TimeStamp() As Date
		Get
			Return Me._TimeStamp
		End Get
		Set
			' Assigning an equal value raises no events, so a change tracker does not see an edit.
			If ((Me._TimeStamp = value)  _
						= false) Then
				' The changing notice must come before the assignment, so a listener can still
				' read the old value.
				Me.SendPropertyChanging
					Me._TimeStamp = value
				Me.SendPropertyChanged("TimeStamp")
			End If
		End Set
	End Property
	
	''' <summary>
	''' The setter does not check the NVarChar length in DbType. A value too long is only met by the
	''' database column's own limit.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Direction", DbType:="NVarChar(3) NOT NULL", CanBeNull:=false)>  _
	Public Property Direction() As String
		Get
			Return Me._Direction
		End Get
		Set
			' The shared String.Equals compares by ordinal and accepts Nothing on either side. Two
			' Nothing values count as equal, while Nothing and an empty string do not.
			If (String.Equals(Me._Direction, value) = false) Then
				Me.SendPropertyChanging
					Me._Direction = value
				Me.SendPropertyChanged("Direction")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Duration", DbType:="Int NOT NULL")>  _
	Public Property Duration() As Integer
		Get
			Return Me._Duration
		End Get
		Set
			If ((Me._Duration = value)  _
						= false) Then
				Me.SendPropertyChanging
					Me._Duration = value
				Me.SendPropertyChanged("Duration")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_LineNum", DbType:="NVarChar(3) NOT NULL", CanBeNull:=false)>  _
	Public Property LineNum() As String
		Get
			Return Me._LineNum
		End Get
		Set
			If (String.Equals(Me._LineNum, value) = false) Then
				Me.SendPropertyChanging
					Me._LineNum = value
				Me.SendPropertyChanged("LineNum")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ExtNum", DbType:="NVarChar(4) NOT NULL", CanBeNull:=false)>  _
	Public Property ExtNum() As String
		Get
			Return Me._ExtNum
		End Get
		Set
			If (String.Equals(Me._ExtNum, value) = false) Then
				Me.SendPropertyChanging
					Me._ExtNum = value
				Me.SendPropertyChanged("ExtNum")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_PhoneNum", DbType:="NVarChar(20) NOT NULL", CanBeNull:=false)>  _
	Public Property PhoneNum() As String
		Get
			Return Me._PhoneNum
		End Get
		Set
			If (String.Equals(Me._PhoneNum, value) = false) Then
				Me.SendPropertyChanging
					Me._PhoneNum = value
				Me.SendPropertyChanged("PhoneNum")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Name", DbType:="NVarChar(20) NOT NULL", CanBeNull:=false)>  _
	Public Property Name() As String
		Get
			Return Me._Name
		End Get
		Set
			If (String.Equals(Me._Name, value) = false) Then
				Me.SendPropertyChanging
					Me._Name = value
				Me.SendPropertyChanged("Name")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_AcctCode", DbType:="NVarChar(10) NOT NULL", CanBeNull:=false)>  _
	Public Property AcctCode() As String
		Get
			Return Me._AcctCode
		End Get
		Set
			If (String.Equals(Me._AcctCode, value) = false) Then
				Me.SendPropertyChanging
					Me._AcctCode = value
				Me.SendPropertyChanged("AcctCode")
			End If
		End Set
	End Property
	
	''' <summary>
	''' Because Storage names the field, LINQ to SQL writes the generated identity straight into
	''' _RecordNum after an insert. That write bypasses this setter and its notifications.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_RecordNum", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=true, IsDbGenerated:=true)>  _
	Public Property RecordNum() As Integer
		Get
			Return Me._RecordNum
		End Get
		Set
			If ((Me._RecordNum = value)  _
						= false) Then
				Me.SendPropertyChanging
					Me._RecordNum = value
				Me.SendPropertyChanged("RecordNum")
			End If
		End Set
	End Property
	
	Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
	
	Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
	
	Protected Overridable Sub SendPropertyChanging()
		' With no subscriber, the event's backing field is Nothing and nothing is raised.
		If (Not (Me.PropertyChangingEvent) Is Nothing) Then
			RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
		End If
	End Sub
	
	Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
		If (Not (Me.PropertyChangedEvent) Is Nothing) Then
			' Unlike the changing notice, each changed notice builds new arguments that carry the
			' property's name.
			RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
		End If
	End Sub
End Class
