Partial Public Class MainForm
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' WithEvents lets handlers declared with a Handles clause follow the field. Assigning a
    ''' different control to one of these fields detaches those handlers from the old instance and
    ''' attaches them to the new one.
    ''' </summary>
    Friend WithEvents label27 As System.Windows.Forms.Label
    Friend WithEvents label28 As System.Windows.Forms.Label
    Friend WithEvents label29 As System.Windows.Forms.Label
    Friend WithEvents label30 As System.Windows.Forms.Label
    Friend WithEvents label31 As System.Windows.Forms.Label
    ''' <summary>
    ''' These are eight separate fields rather than an array, so code that touches every input must
    ''' name each one. Their declaration order does not follow the digit in the name.
    ''' </summary>
    Friend WithEvents digitalInput7TextLabel As System.Windows.Forms.Label
    Friend WithEvents digitalInput0TextLabel As System.Windows.Forms.Label
    Friend WithEvents digitalInput1TextLabel As System.Windows.Forms.Label
    Friend WithEvents digitalInput6TextLabel As System.Windows.Forms.Label
    Friend WithEvents digitalInput5TextLabel As System.Windows.Forms.Label
    Friend WithEvents digitalInput4TextLabel As System.Windows.Forms.Label
    Friend WithEvents digitalInput3TextLabel As System.Windows.Forms.Label
    Friend WithEvents digitalInput2TextLabel As System.Windows.Forms.Label
    Friend WithEvents label48 As System.Windows.Forms.Label
    Friend WithEvents digitalInput7Label As System.Windows.Forms.Label
    Friend WithEvents digitalInput5Label As System.Windows.Forms.Label
    Friend WithEvents digitalInput4Label As System.Windows.Forms.Label
    Friend WithEvents digitalInput3Label As System.Windows.Forms.Label
    Friend WithEvents digitalInput2Label As System.Windows.Forms.Label
    Friend WithEvents digitalInput1Label As System.Windows.Forms.Label
    Friend WithEvents digitalInput0Label As System.Windows.Forms.Label
    Friend WithEvents digitalInput6Label As System.Windows.Forms.Label
    ''' <summary>
    ''' A DataView is a component, not a control. It is never drawn and only sorts or filters a
    ''' DataTable for binding.
    ''' </summary>
    Friend WithEvents dataView3 As System.Data.DataView
    Friend WithEvents label32 As System.Windows.Forms.Label
    Friend WithEvents label33 As System.Windows.Forms.Label
    Friend WithEvents label34 As System.Windows.Forms.Label
    Friend WithEvents label35 As System.Windows.Forms.Label
    Friend WithEvents label36 As System.Windows.Forms.Label
    Friend WithEvents label37 As System.Windows.Forms.Label
    Friend WithEvents label38 As System.Windows.Forms.Label
    Friend WithEvents label39 As System.Windows.Forms.Label
    Friend WithEvents label40 As System.Windows.Forms.Label
    Friend WithEvents label41 As System.Windows.Forms.Label
    Friend WithEvents label42 As System.Windows.Forms.Label
    Friend WithEvents label43 As System.Windows.Forms.Label
    Friend WithEvents label44 As System.Windows.Forms.Label
    Friend WithEvents label45 As System.Windows.Forms.Label
    Friend WithEvents label46 As System.Windows.Forms.Label
    ''' <summary>
    ''' Grid columns are not controls. They take effect only once they are added to a DataGridView's
    ''' Columns collection.
    ''' </summary>
    Friend WithEvents dateColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents label49 As System.Windows.Forms.Label
    Friend WithEvents label50 As System.Windows.Forms.Label
    Friend WithEvents valueColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents label51 As System.Windows.Forms.Label
    Friend WithEvents label52 As System.Windows.Forms.Label
    Friend WithEvents label53 As System.Windows.Forms.Label
    Friend WithEvents label54 As System.Windows.Forms.Label
    Friend WithEvents label55 As System.Windows.Forms.Label
    Friend WithEvents label56 As System.Windows.Forms.Label
    Friend WithEvents label57 As System.Windows.Forms.Label
    Friend WithEvents label58 As System.Windows.Forms.Label
    Friend WithEvents quitButton As System.Windows.Forms.Button
    Friend WithEvents label59 As System.Windows.Forms.Label
    ''' <summary>
    ''' Same layout as the input labels: eight named fields, declared out of numeric order.
    ''' </summary>
    Friend WithEvents relayOutput7TextLabel As System.Windows.Forms.Label
    Friend WithEvents relayOutput0TextLabel As System.Windows.Forms.Label
    Friend WithEvents relayOutput1TextLabel As System.Windows.Forms.Label
    Friend WithEvents relayOutput6TextLabel As System.Windows.Forms.Label
    Friend WithEvents relayOutput5TextLabel As System.Windows.Forms.Label
    Friend WithEvents relayOutput4TextLabel As System.Windows.Forms.Label
    Friend WithEvents relayOutput3TextLabel As System.Windows.Forms.Label
    Friend WithEvents relayOutput2TextLabel As System.Windows.Forms.Label
    Friend WithEvents label76 As System.Windows.Forms.Label
    Friend WithEvents label77 As System.Windows.Forms.Label
    Friend WithEvents label78 As System.Windows.Forms.Label
    Friend WithEvents label79 As System.Windows.Forms.Label
    Friend WithEvents label80 As System.Windows.Forms.Label
End Class
