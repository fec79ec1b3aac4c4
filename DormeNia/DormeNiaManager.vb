''' <summary>
''' The layouts of the running application's document, as the TOC Layout Facilitator lists them: one tree
''' node per layout (Name = the layout's key, Tag = its type), one layout active and one current.
''' </summary>
Public Class DormeNiaManager

	Private Const PageLayoutKey As String = "PAGELAYOUT"

	Private m_pLayouts As TreeView
	Private m_sActiveKey As String
	Private m_sCurrentKey As String

	Public Sub New()
		m_pLayouts = New TreeView
		' The document has its page layout only, so that layout is the active one.
		m_pLayouts.Nodes.Add(PageLayoutKey, "Page Layout").Tag = "PageLayout"
		m_sActiveKey = PageLayoutKey
		m_sCurrentKey = PageLayoutKey
	End Sub

	Public ReadOnly Property TreeNodes() As TreeNodeCollection
		Get
			TreeNodes = m_pLayouts.Nodes
		End Get
	End Property

	Public ReadOnly Property ActiveKey() As String
		Get
			ActiveKey = m_sActiveKey
		End Get
	End Property

	Public ReadOnly Property ActiveType() As String
		Get
			ActiveType = LayoutNode(m_sActiveKey).Tag
		End Get
	End Property

	Public ReadOnly Property ActiveName() As String
		Get
			ActiveName = LayoutNode(m_sActiveKey).Text
		End Get
	End Property

	Public ReadOnly Property CurrentName() As String
		Get
			CurrentName = LayoutNode(m_sCurrentKey).Text
		End Get
	End Property

	Public Sub SetCurrent(ByVal sKey As String)
		m_sCurrentKey = sKey
	End Sub

	''' <summary>
	''' Makes the current layout the active one.
	''' </summary>
	Public Sub Activate()
		m_sActiveKey = m_sCurrentKey
	End Sub

	Private Function LayoutNode(ByVal sKey As String) As TreeNode
		LayoutNode = m_pLayouts.Nodes.Find(sKey, True)(0)
	End Function

End Class
