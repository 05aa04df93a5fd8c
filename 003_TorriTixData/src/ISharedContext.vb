Imports System.ComponentModel
Imports Torritix.Common


''' <summary>
''' Consists of methods that allow to cascade actions to the form.
''' </summary>
Public Interface ISharedContext 

	''' <summary>
	''' These attributes show the property under Custom Settings in the designer property grid.
	''' </summary>
	<CategoryAttribute("Custom Settings"), _
	DescriptionAttribute("Provides the meta data associated with each Form Record accessible to controls in a shared context."), _
	BrowsableAttribute(True)> _
	Property FormRecord As DevTypes.FormRecord

	<CategoryAttribute("Custom Settings"), _
	DescriptionAttribute("Provides access to a shared access for user controls on the form."), _
	BrowsableAttribute(True)> _
	Property LinqContext As TorriTixDataContext

       ''' <summary>
       ''' Handlers receive plain EventArgs, so they must read the new record from FormRecord.
       ''' </summary>
       Event FormRecordChanged As FormRecordChangedEventHandler

	''' <summary>
	''' Custom event to the ShareContaxt to be able to implement
	''' a MessageBus in its core
	''' </summary>
	''' <param name="sender"></param>
	''' <param name="e"></param>
	Delegate Sub FormRecordChangedEventHandler(ByVal sender As Object, ByVal e As EventArgs)

End Interface
