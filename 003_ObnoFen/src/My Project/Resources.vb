' Exposes each toolbar and menu image as a read-only Bitmap property whose getter passes one file
' name to GetEmbeddedImage, so every read of a property is a fresh call to that function. In every
' property the file name is the property name plus ".png", and a new image needs both its file in
' the embedded Resources folder and a property here following that same rule. Nothing here stores
' or caches the images, and there are no setters, so callers can only read them.
Imports System.Drawing

Namespace My.Resources
    ''' <summary>
    ''' The toolbar and menu images the designer files name, read from the embedded Resources folder.
    ''' </summary>
    Friend Module Resources
        ''' <summary>
        ''' Returns the image embedded as "Agreement_48x48.png"; the size in the name is part of the
        ''' file name only, and nothing here resizes the image.
        ''' </summary>
        Friend ReadOnly Property Agreement_48x48() As Bitmap
            Get
                Return GetEmbeddedImage("Agreement_48x48.png")
            End Get
        End Property
        ''' <summary>
        ''' The 16x16, 2_32x32 and 48x48 suffixes in these names are kept word for word in the file
        ''' names, so a property and its file must be renamed together or GetEmbeddedImage is asked
        ''' for a file that is not there.
        ''' </summary>
        Friend ReadOnly Property Dispatch_16x16() As Bitmap
            Get
                Return GetEmbeddedImage("Dispatch_16x16.png")
            End Get
        End Property
        Friend ReadOnly Property Dispatch_2_32x32() As Bitmap
            Get
                Return GetEmbeddedImage("Dispatch_2_32x32.png")
            End Get
        End Property
        Friend ReadOnly Property Exit_16x16() As Bitmap
            Get
                Return GetEmbeddedImage("Exit_16x16.png")
            End Get
        End Property
        Friend ReadOnly Property Inventory_48x48() As Bitmap
            Get
                Return GetEmbeddedImage("Inventory_48x48.png")
            End Get
        End Property
        Friend ReadOnly Property Job_48x48() As Bitmap
            Get
                Return GetEmbeddedImage("Job_48x48.png")
            End Get
        End Property
        ''' <summary>
        ''' The properties are listed in ordinal order of their names, so the upper-case "XP..."
        ''' names come before the "XP_..." names because '_' sorts after the capital letters.
        ''' </summary>
        Friend ReadOnly Property XPBarcode() As Bitmap
            Get
                Return GetEmbeddedImage("XPBarcode.png")
            End Get
        End Property
        Friend ReadOnly Property XPCheck() As Bitmap
            Get
                Return GetEmbeddedImage("XPCheck.png")
            End Get
        End Property
        Friend ReadOnly Property XPClear() As Bitmap
            Get
                Return GetEmbeddedImage("XPClear.png")
            End Get
        End Property
        Friend ReadOnly Property XPCreateBill() As Bitmap
            Get
                Return GetEmbeddedImage("XPCreateBill.png")
            End Get
        End Property
        Friend ReadOnly Property XPDelete() As Bitmap
            Get
                Return GetEmbeddedImage("XPDelete.png")
            End Get
        End Property
        Friend ReadOnly Property XPEmailSend() As Bitmap
            Get
                Return GetEmbeddedImage("XPEmailSend.png")
            End Get
        End Property
        Friend ReadOnly Property XPHelp() As Bitmap
            Get
                Return GetEmbeddedImage("XPHelp.png")
            End Get
        End Property
        Friend ReadOnly Property XPNew() As Bitmap
            Get
                Return GetEmbeddedImage("XPNew.png")
            End Get
        End Property
        Friend ReadOnly Property XPRefresh() As Bitmap
            Get
                Return GetEmbeddedImage("XPRefresh.png")
            End Get
        End Property
        ''' <summary>
        ''' From here on each name is "XP_" plus a word, and the file read is that name with ".png"
        ''' added, exactly as for the properties above.
        ''' </summary>
        Friend ReadOnly Property XP_Activity() As Bitmap
            Get
                Return GetEmbeddedImage("XP_Activity.png")
            End Get
        End Property
        Friend ReadOnly Property XP_Add() As Bitmap
            Get
                Return GetEmbeddedImage("XP_Add.png")
            End Get
        End Property
        Friend ReadOnly Property XP_Agreement() As Bitmap
            Get
                Return GetEmbeddedImage("XP_Agreement.png")
            End Get
        End Property
        Friend ReadOnly Property XP_Credit_Memo() As Bitmap
            Get
                Return GetEmbeddedImage("XP_Credit_Memo.png")
            End Get
        End Property
        Friend ReadOnly Property XP_Customer() As Bitmap
            Get
                Return GetEmbeddedImage("XP_Customer.png")
            End Get
        End Property
        Friend ReadOnly Property XP_Deselect() As Bitmap
            Get
                Return GetEmbeddedImage("XP_Deselect.png")
            End Get
        End Property
        Friend ReadOnly Property XP_Dispatch_Entry() As Bitmap
            Get
                Return GetEmbeddedImage("XP_Dispatch_Entry.png")
            End Get
        End Property
        Friend ReadOnly Property XP_Edit() As Bitmap
            Get
                Return GetEmbeddedImage("XP_Edit.png")
            End Get
        End Property
        Friend ReadOnly Property XP_Equipment() As Bitmap
            Get
                Return GetEmbeddedImage("XP_Equipment.png")
            End Get
        End Property
        Friend ReadOnly Property XP_Filter() As Bitmap
            Get
                Return GetEmbeddedImage("XP_Filter.png")
            End Get
        End Property
        ''' <summary>
        ''' This is the only "XP_" image whose name also carries a size; its file name repeats that
        ''' suffix unchanged.
        ''' </summary>
        Friend ReadOnly Property XP_Home_32x32() As Bitmap
            Get
                Return GetEmbeddedImage("XP_Home_32x32.png")
            End Get
        End Property
        Friend ReadOnly Property XP_Options() As Bitmap
            Get
                Return GetEmbeddedImage("XP_Options.png")
            End Get
        End Property
        Friend ReadOnly Property XP_Payments() As Bitmap
            Get
                Return GetEmbeddedImage("XP_Payments.png")
            End Get
        End Property
        Friend ReadOnly Property XP_Pin() As Bitmap
            Get
                Return GetEmbeddedImage("XP_Pin.png")
            End Get
        End Property
        Friend ReadOnly Property XP_Purchase_Order() As Bitmap
            Get
                Return GetEmbeddedImage("XP_Purchase_Order.png")
            End Get
        End Property
        Friend ReadOnly Property XP_Qualification() As Bitmap
            Get
                Return GetEmbeddedImage("XP_Qualification.png")
            End Get
        End Property
        Friend ReadOnly Property XP_Quote() As Bitmap
            Get
                Return GetEmbeddedImage("XP_Quote.png")
            End Get
        End Property
        Friend ReadOnly Property XP_Sales() As Bitmap
            Get
                Return GetEmbeddedImage("XP_Sales.png")
            End Get
        End Property
        Friend ReadOnly Property XP_Statement() As Bitmap
            Get
                Return GetEmbeddedImage("XP_Statement.png")
            End Get
        End Property
        Friend ReadOnly Property XP_Tools() As Bitmap
            Get
                Return GetEmbeddedImage("XP_Tools.png")
            End Get
        End Property
        ''' <summary>
        ''' This is the last image property; designer files that name any property here depend on
        ''' its name, so renaming one means updating those files too.
        ''' </summary>
        Friend ReadOnly Property XP_Vendor_Credit() As Bitmap
            Get
                Return GetEmbeddedImage("XP_Vendor_Credit.png")
            End Get
        End Property
    End Module
End Namespace
