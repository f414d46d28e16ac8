' Saves and restores a C1FlexGrid's column layout (name, width and order) in a small XML file.
' Load must run before Save, because only Load stores the filename that Save writes to. Save
' writes one Column element per grid column in current order. Load sets each named column's width,
' then moves the columns back into the saved order. Errors are caught and reported through
' ErrorDescription and a False result.
Option Explicit On 

Imports C1.Win.C1FlexGrid
Imports System.Text
Imports System.IO
Imports System.Xml

Public Class PersistGrid

	Private m_objGrid As C1FlexGrid = Nothing
	Private m_szFilename As String = ""
	Private m_szErrorDescription As String = ""

#Region "Properties"

	Public Property Grid As C1FlexGrid
		Get
			Return m_objGrid
		End Get
		Set(ByVal objGrid As C1FlexGrid)
			m_objGrid = objGrid
		End Set
	End Property

	Public ReadOnly Property ErrorDescription() As String
		Get
			Return m_szErrorDescription
		End Get
	End Property

#End Region

#Region "Public Methods"

	Public Overloads Function Save() As Boolean
		Save = True

		If String.IsNullOrEmpty(m_szFilename) Then
			m_szErrorDescription = "Filename not given"
			Save = False
			Exit Function
		End If

		Try

			' The format is
			' <Columns><Column><Name>..</Name><Width>..</Width></Column>...</Columns>, with each
			' value passed through XMLCode.
			Dim sbXML As New StringBuilder("<Columns>")

			For Each col As Column In m_objGrid.Cols
				sbXML.Append("<Column>")
				sbXML.Append("<Name>")
				sbXML.Append(XMLCode(col.Name))
				sbXML.Append("</Name>")
				sbXML.Append("<Width>")
				sbXML.Append(XMLCode(col.Width.ToString))
				sbXML.Append("</Width>")
				sbXML.Append("</Column>")
			Next

			sbXML.Append("</Columns>")

			Dim objFile As New StreamWriter(m_szFilename)
			objFile.Write(sbXML.ToString)
			objFile.Flush()
			objFile.Close()

		Catch ex As Exception
			m_szErrorDescription = ex.Message
			Save = False
		End Try


	End Function

	Public Overloads Function Load(ByVal szFilename As String) As Boolean

		m_szFilename = szFilename

		If String.IsNullOrEmpty(m_szFilename) Then
			m_szErrorDescription = "Filename not given"
			Load = False
			Exit Function
		ElseIf File.Exists(m_szFilename) = False Then
			m_szErrorDescription = "Filename doesn't exist"
			Load = True
			Exit Function
		End If

		Try

			Dim objFile As New StreamReader(m_szFilename)
			Dim szData As String = objFile.ReadToEnd
			objFile.Close()

			Dim xmlData As New XmlDocument
			' With no resolver, external references in the file are not fetched.
			xmlData.XmlResolver = Nothing
			xmlData.LoadXml(szData)

			Dim iCount As Integer = 0
			Dim alOrderList As New List(Of String)

			For Each xnColumn As XmlNode In xmlData.FirstChild.ChildNodes
				Dim objColumn As Column = m_objGrid.Cols(xnColumn.Item("Name").InnerText)
				If objColumn Is Nothing = False Then
					objColumn.Width = xnColumn.Item("Width").InnerText
				End If

				' Entries are tagged with a two-digit position, e.g. the third column saved as
				' "Total" becomes "02;Total".
				alOrderList.Add((Format(iCount, "00") & ";" & xnColumn.Item("Name").InnerText))
				iCount += 1
			Next

			alOrderList.Sort()

			For Each szItem As String In alOrderList
				Dim arr() As String = szItem.Split(New Char() {";"})
				' Columns are moved in saved order, so each move to index N happens after
				' positions 0 to N-1 have already been filled.
				m_objGrid.Cols.MoveRange(m_objGrid.Cols(arr(1)).Index, 1, CInt(Val(arr(0))))
			Next

		Catch ex As Exception
			m_szErrorDescription = ex.Message
			Load = False
			Exit Function
		End Try

		Return True

	End Function

#End Region

End Class
