' Holds a list of unit conversions, each with two rates and two unit names, and stores it as XML.
' Load reads the list from a file through XmlSerializer, and each ConvertUnit reads and writes its
' own child element. The selected conversion is picked by matching its Description text. Convert
' turns the stored rate pair into a ratio, and IsSwap reverses the direction of that ratio. Save
' writes the list back to the file name that Load recorded.
Option Strict On
Imports System.Xml
Imports System.Xml.Schema
Imports System.Xml.Serialization
Imports System.Globalization

Public Class ConvertUnit
	Implements IXmlSerializable
	
	Private mBaseRate As Decimal = 1
	Private mBaseUnitName As String = ""
	Private mResultRate As Decimal = 1
	Private mResultUnitName As String = ""
	Private mIsAvailable As Boolean = True
	Private mIsSwap As Boolean = False
	Private mSelected As Boolean = False
	
	Public ReadOnly Property Description() As String
		Get
			Return String.Format("{0}{1}←→{2}{3}", mBaseRate, mBaseUnitName, mResultRate, mResultUnitName)
		End Get
	End Property
	
	''' <summary>
	''' With IsSwap set, the four Swap properties exchange the base and result sides, so Convert
	''' runs in the reverse direction.
	''' </summary>
	Public ReadOnly Property SwapBaseRate() As Decimal
		Get
			Return If(IsSwap, ResultRate, BaseRate)
		End Get
	End Property

	Public Property BaseRate() As Decimal
		Get
			Return mBaseRate
		End Get
		Set
			mBaseRate = value
		End Set
	End Property

	Public ReadOnly Property SwapBaseUnitName() As String
		Get
			Return If(IsSwap, ResultUnitName, BaseUnitName)
		End Get
	End Property

	Public Property BaseUnitName() As String
		Get
			Return mBaseUnitName
		End Get
		Set
			mBaseUnitName = value
		End Set
	End Property
	Public ReadOnly Property SwapResultRate() As Decimal
		Get
			Return If(IsSwap, BaseRate, ResultRate)
		End Get
	End Property

	Public Property ResultRate() As Decimal
		Get
			Return mResultRate
		End Get
		Set
			mResultRate = value
		End Set
	End Property

	Public ReadOnly Property SwapResultUnitName() As String
		Get
			Return If(IsSwap, mBaseUnitName, mResultUnitName)
		End Get
	End Property

	Public Property ResultUnitName() As String
		Get
			Return mResultUnitName
		End Get
		Set
			mResultUnitName = value
		End Set
	End Property

	Public Property IsAvailable() As Boolean
		Get
			Return mIsAvailable
		End Get
		Set
			mIsAvailable = value
		End Set
	End Property
	
	Public Property IsSwap() As Boolean
		Get
			Return mIsSwap
		End Get
		Set
			mIsSwap = value
		End Set
	End Property

	Public Property Selected() As Boolean
		Get
			Return mSelected
		End Get
		Set
			mSelected = value
		End Set
	End Property

	''' <summary>
	''' The result is value times SwapResultRate divided by SwapBaseRate. For example, with BaseRate
	''' 1 and ResultRate 150, 2 gives 300. When swapped, 2 gives 2*1/150 = 0.01333, which rounds to
	''' 0.01. A zero SwapBaseRate raises DivideByZeroException.
	''' </summary>
	Public Function Convert(ByVal value As Decimal) As Decimal
		Dim result As Decimal = (value * SwapResultRate) / SwapBaseRate
		' Math.Round on a Decimal with two digits rounds midpoints to the even digit, so 0.125
		' becomes 0.12.
		result = Math.Round(result, 2)
		Return result
	End Function

	Public Function GetSchema() As XmlSchema Implements IXmlSerializable.GetSchema
		Return Nothing
	End Function

	Public Sub ReadXml(ByVal reader As XmlReader) Implements IXmlSerializable.ReadXml
		' This consumes the ConvertUnit start tag. Child elements may come in any order, unknown
		' ones are skipped, and missing ones keep the field defaults.
		reader.ReadStartElement()
		While reader.IsStartElement()
			Select Case reader.LocalName
				Case "BaseRate"
					mBaseRate = reader.ReadElementContentAsDecimal()
				Case "BaseUnitName"
					mBaseUnitName = reader.ReadElementContentAsString()
				Case "ResultRate"
					mResultRate = reader.ReadElementContentAsDecimal()
				Case "ResultUnitName"
					mResultUnitName = reader.ReadElementContentAsString()
				Case "IsAvailable"
					' Boolean.Parse accepts the "True"/"False" text that WriteXml produces through
					' Boolean.ToString, and it throws on anything else.
					mIsAvailable = [Boolean].Parse(reader.ReadElementContentAsString())
				Case "IsSwap"
					mIsSwap = [Boolean].Parse(reader.ReadElementContentAsString())
				Case "Selected"
					mSelected = [Boolean].Parse(reader.ReadElementContentAsString())
				Case Else
					reader.Skip()
			End Select
		End While
		reader.ReadEndElement()
	End Sub

	Public Sub WriteXml(ByVal writer As XmlWriter) Implements IXmlSerializable.WriteXml
		writer.WriteStartElement("ConvertUnit")

		' Decimals are written with invariant culture so that ReadElementContentAsDecimal can read
		' them back whatever the local decimal separator is.
		writer.WriteElementString("BaseRate", mBaseRate.ToString(CultureInfo.InvariantCulture))
		writer.WriteElementString("BaseUnitName", mBaseUnitName)
		writer.WriteElementString("ResultRate", mResultRate.ToString(CultureInfo.InvariantCulture))
		writer.WriteElementString("ResultUnitName", mResultUnitName)
		writer.WriteElementString("IsAvailable", mIsAvailable.ToString())
		writer.WriteElementString("IsSwap", mIsSwap.ToString())
		writer.WriteElementString("Selected", mSelected.ToString())

		writer.WriteEndElement()
	End Sub
End Class

Public Class ConvertUnitList
	Implements IXmlSerializable

	Private mItems As IList(Of ConvertUnit) = New List(Of ConvertUnit)()
	Private mFileName As String

	''' <summary>
	''' Instances are created only inside the class, through Load.
	''' </summary>
	Private Sub New()
	End Sub

	Public ReadOnly Property Items() As IList(Of ConvertUnit)
		Get
			Return mItems
		End Get
	End Property

	Public ReadOnly Property SelectedUnit() As ConvertUnit
		Get
			For Each unit As ConvertUnit In mItems
				If unit.Selected Then
					Return unit
				End If
			Next
			Return Nothing
		End Get
	End Property

	Public Sub Add(ByVal baseRate As Decimal, ByVal baseUnitName As String, ByVal resultRate As Decimal, ByVal resultUnitName As String)
		Dim cu As New ConvertUnit()
		cu.BaseRate = baseRate
		cu.BaseUnitName = baseUnitName
		cu.ResultRate = resultRate
		cu.ResultUnitName = resultUnitName

		mItems.Add(cu)
	End Sub

	''' <summary>
	''' Every unit whose Description equals the text is marked Selected, and all others are cleared.
	''' If descriptions repeat, more than one unit is marked, and SelectedUnit returns the first of
	''' them. With no match, nothing is selected and Nothing is returned.
	''' </summary>
	Public Function SetSelect(ByVal description As String) As ConvertUnit
		For Each unit As ConvertUnit In mItems
			unit.Selected = (unit.Description = description)
		Next
		Return SelectedUnit
	End Function

	Public Shared Function Load(ByVal fileName As String) As ConvertUnitList
		Dim cul As ConvertUnitList
		Try
			Dim serializer As New XmlSerializer(GetType(ConvertUnitList))
			Using sr As New System.IO.StreamReader(fileName)
				cul = DirectCast(serializer.Deserialize(sr), ConvertUnitList)
				sr.Close()
			End Using
		Catch ex As Exception
			cul = New ConvertUnitList()
		End Try
		cul.mFileName = fileName
		Return cul
	End Function

	Public Sub Save()
		Try
			Dim serializer As New XmlSerializer(GetType(ConvertUnitList))
			Using sw As New System.IO.StreamWriter(mFileName)
				serializer.Serialize(sw, Me)
				sw.Close()
			End Using
		Catch ex As Exception
			Throw ex
		End Try
	End Sub

	Public Function GetSchema() As XmlSchema Implements IXmlSerializable.GetSchema
		Return Nothing
	End Function

	Public Sub ReadXml(ByVal reader As XmlReader) Implements IXmlSerializable.ReadXml
		mItems = New List(Of ConvertUnit)()

		reader.ReadStartElement()
		' The loop runs while the reader sits on a ConvertUnit element. Each ConvertUnit.ReadXml
		' leaves the reader on the next sibling element or on the closing root tag.
		While reader.LocalName = "ConvertUnit"
			Dim cu As New ConvertUnit()
			cu.ReadXml(reader)
			mItems.Add(cu)
		End While
		reader.ReadEndElement()
	End Sub

	Public Sub WriteXml(ByVal writer As XmlWriter) Implements IXmlSerializable.WriteXml
		' Only the child elements are written, because XmlSerializer writes the ConvertUnitList
		' root element around this output itself.
		For Each unit As ConvertUnit In mItems
			unit.WriteXml(writer)
		Next
	End Sub
End Class
