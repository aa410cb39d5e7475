' Defines the XML-serializable data shapes exchanged with an XML web service, plus the
' event-argument types that return results from asynchronous service calls. Entity classes such as
' User, ShoppingCart and FMSDataInfo keep each value in a private backing field behind a plain
' read/write property, and they nest one another or FieldOf wrapper objects. A User, for example,
' reaches PersonalInfo and Preferences objects. The WebResult classes pair an Integer ErrorCode
' with at most one Content value of the named type. Each completed-event-argument class is built
' with an object array, an exception, a cancel flag and a user state. Its Result property returns
' slot 0 of that array, typed, only after the base class has confirmed that the call neither
' failed nor was cancelled.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Data
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace DaltaRex
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.lorravo.com/")>  _
    Partial Public Class Preferences
        
        ''' <summary>
        ''' Backing field for ReceiveNewsLetter. Because the class carries SerializableAttribute,
        ''' runtime serialization records private fields by name, so renaming this field changes
        ''' that serialized form. The XML form follows the property name instead.
        ''' </summary>
        Private receiveNewsLetterField As FieldOfBoolean
        
        ''' <summary>
        ''' The third-party opt-in is a separate field from the plain newsletter flag. The two
        ''' travel as distinct XML elements, and nothing here copies one into the other.
        ''' </summary>
        Private receiveNewsLetterThirdPartyField As FieldOfBoolean
        
        ''' <summary>
        ''' Holds a NotificationStatus directly rather than through a FieldOf wrapper like the two
        ''' flags above. The property shares its type's name, so XmlSerializer writes an element
        ''' named NotificationStatus.
        ''' </summary>
        Private notificationStatusField As NotificationStatus
        
        '''<remarks/>
        Public Property ReceiveNewsLetter() As FieldOfBoolean
            Get
                ' XmlSerializer reads this getter when writing the element, placing it as a child
                ' element in the XML namespace given on the class.
                Return Me.receiveNewsLetterField
            End Get
            Set
                ' No check is made on assignment. When deserialization finds no matching element,
                ' this setter is not called and the field keeps its default.
                Me.receiveNewsLetterField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ReceiveNewsLetterThirdParty() As FieldOfBoolean
            Get
                Return Me.receiveNewsLetterThirdPartyField
            End Get
            Set
                Me.receiveNewsLetterThirdPartyField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property NotificationStatus() As NotificationStatus
            Get
                Return Me.notificationStatusField
            End Get
            Set
                Me.notificationStatusField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.lorravo.com/")>  _
    Partial Public Class PersonalInfo
        
        ''' <summary>
        ''' The names, e-mail and country code are all FieldOfString wrappers rather than raw
        ''' strings. This class does no trimming, case folding or format checking on any of them.
        ''' </summary>
        Private firstNameField As FieldOfString
        
        Private lastNameField As FieldOfString
        
        ''' <summary>
        ''' Runtime serialization records the field name eMailField. XmlSerializer instead uses the
        ''' property name EMail, with exactly that casing, as the element name, so renaming either
        ''' changes a different serialized form.
        ''' </summary>
        Private eMailField As FieldOfString
        
        Private countryCodeField As FieldOfString
        
        ''' <summary>
        ''' UserKey wraps a Guid. This class never generates or compares it, so its uniqueness
        ''' depends entirely on whatever fills it.
        ''' </summary>
        Private userKeyField As FieldOfGuid
        
        ''' <summary>
        ''' VerifiedByLink is stored, not computed; nothing here derives it from the e-mail or key
        ''' fields.
        ''' </summary>
        Private verifiedByLinkField As FieldOfBoolean
        
        ''' <summary>
        ''' Discount is single precision here, while ShoppingCartItem.Discount uses FieldOfDouble.
        ''' Moving a value between them needs a conversion. For example, 0.1 held as a Single and
        ''' widened to Double reads back as about 0.10000000149, because a Single keeps only about
        ''' seven significant digits.
        ''' </summary>
        Private discountField As FieldOfSingle
        
        '''<remarks/>
        Public Property FirstName() As FieldOfString
            Get
                Return Me.firstNameField
            End Get
            Set
                Me.firstNameField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property LastName() As FieldOfString
            Get
                Return Me.lastNameField
            End Get
            Set
                Me.lastNameField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property EMail() As FieldOfString
            Get
                ' Returned exactly as stored; no normalisation happens on read.
                Return Me.eMailField
            End Get
            Set
                Me.eMailField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property CountryCode() As FieldOfString
            Get
                Return Me.countryCodeField
            End Get
            Set
                Me.countryCodeField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property UserKey() As FieldOfGuid
            Get
                Return Me.userKeyField
            End Get
            Set
                ' Replaces the whole wrapper. Nothing guards against overwriting a key that was
                ' already set.
                Me.userKeyField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property VerifiedByLink() As FieldOfBoolean
            Get
                Return Me.verifiedByLinkField
            End Get
            Set
                Me.verifiedByLinkField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Discount() As FieldOfSingle
            Get
                ' Returned without rounding, so any Single-to-Double widening happens at the
                ' caller, not here.
                Return Me.discountField
            End Get
            Set
                Me.discountField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.lorravo.com/")>  _
    Partial Public Class User
        
        ''' <summary>
        ''' UserId and Username sit directly on User, while the descriptive data lives in the nested
        ''' PersonalInfo object.
        ''' </summary>
        Private userIdField As FieldOfInt32
        
        Private usernameField As FieldOfString
        
        ''' <summary>
        ''' SessionToken is a separate Guid wrapper from PersonalInfo.UserKey, and the class never
        ''' copies one into the other. ShoppingCart carries its own SessionToken of the same wrapper
        ''' type, and nothing here ties the two together.
        ''' </summary>
        Private sessionTokenField As FieldOfGuid
        
        ''' <summary>
        ''' PersonalInfo is a class, so this field is a reference that may be Nothing. XmlSerializer
        ''' omits the element for a Nothing reference rather than writing an empty one.
        ''' </summary>
        Private personalInfoField As PersonalInfo
        
        Private preferencesField As Preferences
        
        ''' <summary>
        ''' Despite the plural property name Activities, this field holds a single Activity, not an
        ''' array, so at most one such object travels with a user.
        ''' </summary>
        Private activitiesField As Activity
        
        ''' <summary>
        ''' Account is held in the same way as the other nested parts. Property and type share a
        ''' name, so the XML element is named Account.
        ''' </summary>
        Private accountField As Account
        
        '''<remarks/>
        Public Property UserId() As FieldOfInt32
            Get
                Return Me.userIdField
            End Get
            Set
                Me.userIdField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Username() As FieldOfString
            Get
                Return Me.usernameField
            End Get
            Set
                Me.usernameField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property SessionToken() As FieldOfGuid
            Get
                Return Me.sessionTokenField
            End Get
            Set
                Me.sessionTokenField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property PersonalInfo() As PersonalInfo
            Get
                ' Hands back the nested PersonalInfo instance itself rather than a copy, so edits
                ' a caller makes through it change this User's data.
                Return Me.personalInfoField
            End Get
            Set
                Me.personalInfoField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Preferences() As Preferences
            Get
                Return Me.preferencesField
            End Get
            Set
                Me.preferencesField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Activities() As Activity
            Get
                ' Returns the one Activity value. Code that expects a collection from this name
                ' gets a single object instead.
                Return Me.activitiesField
            End Get
            Set
                Me.activitiesField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Account() As Account
            Get
                Return Me.accountField
            End Get
            Set
                Me.accountField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.lorravo.com/")>  _
    Partial Public Class WebResultOfUser
        
        ''' <summary>
        ''' ErrorCode is a plain Integer, so XmlSerializer always writes it, and it reads 0 when the
        ''' response had no such element. This class assigns no meaning to any particular code.
        ''' </summary>
        Private errorCodeField As Integer
        
        ''' <summary>
        ''' Content and ErrorCode are independent. Nothing here forces Content to be Nothing when
        ''' ErrorCode is nonzero, so callers decide which one to trust.
        ''' </summary>
        Private contentField As User
        
        '''<remarks/>
        Public Property ErrorCode() As Integer
            Get
                ' Returned without interpretation; the value is whatever the service sent, or 0.
                Return Me.errorCodeField
            End Get
            Set
                Me.errorCodeField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Content() As User
            Get
                ' Returns the deserialized User graph as one object, including any nested
                ' PersonalInfo and Preferences.
                Return Me.contentField
            End Get
            Set
                Me.contentField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.lorravo.com/")>  _
    Partial Public Class WebResult
        
        ''' <summary>
        ''' Same ErrorCode shape as the WebResult classes that have content, but with no Content
        ''' member. It serves calls that report only a status code.
        ''' </summary>
        Private errorCodeField As Integer
        
        '''<remarks/>
        Public Property ErrorCode() As Integer
            Get
                ' As in the other result classes, an absent element deserializes to 0 here.
                Return Me.errorCodeField
            End Get
            Set
                Me.errorCodeField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.lorravo.com/")>  _
    Partial Public Class WebResultOfGuid
        
        Private errorCodeField As Integer
        
        ''' <summary>
        ''' Content is a Guid value, not a FieldOfGuid wrapper or a reference, so it can never be
        ''' Nothing and is always written. A response that left it out and one that sent the type's
        ''' default look the same after deserialization.
        ''' </summary>
        Private contentField As System.Guid
        
        '''<remarks/>
        Public Property ErrorCode() As Integer
            Get
                Return Me.errorCodeField
            End Get
            Set
                Me.errorCodeField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Content() As System.Guid
            Get
                ' Returns a copy of the Guid value, since Guid is a structure; changing the result
                ' does not affect this object.
                Return Me.contentField
            End Get
            Set
                Me.contentField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.lorravo.com/")>  _
    Partial Public Class WebResultOfPaymentSource
        
        Private errorCodeField As Integer
        
        ''' <summary>
        ''' Content holds a PaymentSource as received. This class only carries it alongside
        ''' ErrorCode and does not inspect it.
        ''' </summary>
        Private contentField As PaymentSource
        
        '''<remarks/>
        Public Property ErrorCode() As Integer
            Get
                Return Me.errorCodeField
            End Get
            Set
                Me.errorCodeField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Content() As PaymentSource
            Get
                ' Returned as deserialized, with no check against ErrorCode.
                Return Me.contentField
            End Get
            Set
                Me.contentField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.lorravo.com/")>  _
    Partial Public Class WebResultOfPaymentStatus
        
        Private errorCodeField As Integer
        
        ''' <summary>
        ''' Content holds a PaymentStatus next to the status code. The two are separate members, and
        ''' neither is derived from the other.
        ''' </summary>
        Private contentField As PaymentStatus
        
        '''<remarks/>
        Public Property ErrorCode() As Integer
            Get
                Return Me.errorCodeField
            End Get
            Set
                Me.errorCodeField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Content() As PaymentStatus
            Get
                ' Read as stored; a caller comparing this with ErrorCode must do so itself.
                Return Me.contentField
            End Get
            Set
                Me.contentField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.lorravo.com/")>  _
    Partial Public Class ShoppingCart
        
        ''' <summary>
        ''' Items has no XmlArrayItem attribute, unlike Clip.Items. XmlSerializer writes a wrapper
        ''' element with one ShoppingCartItem element per entry. A Nothing array leaves the element
        ''' out, while an empty array writes an empty wrapper element.
        ''' </summary>
        Private itemsField() As ShoppingCartItem
        
        ''' <summary>
        ''' TransactionKey, TransactionOrigin and ExternalId also appear on ShoppingCartItem. The
        ''' cart never pushes its values down into its items, so the two levels can disagree unless
        ''' the code that fills them keeps them in step.
        ''' </summary>
        Private transactionKeyField As FieldOfGuid
        
        ''' <summary>
        ''' ShoppingCartItem has no field pointing back to its cart, so the cart-level identity
        ''' lives only here and in the cart's other keys.
        ''' </summary>
        Private shoppingCartIdField As FieldOfInt32
        
        Private sessionTokenField As FieldOfGuid
        
        ''' <summary>
        ''' DateCreated is a FieldOfDateTime wrapper, whereas ClipItem.DateCreated is a plain String
        ''' and FMSAccess.DateCreated a plain Date. Each of these three shapes needs its own
        ''' handling.
        ''' </summary>
        Private dateCreatedField As FieldOfDateTime
        
        Private transactionOriginField As FieldOfInt32
        
        Private externalIdField As FieldOfString
        
        '''<remarks/>
        Public Property Items() As ShoppingCartItem()
            Get
                ' Returns the live array, not a copy. Replacing an element through it changes this
                ' cart directly. ReDim Preserve on the caller's variable, however, creates a new
                ' array, and that array has to be assigned back through the setter.
                Return Me.itemsField
            End Get
            Set
                ' Stores the array reference as given. Later changes to that array through the
                ' caller's variable show up in this cart.
                Me.itemsField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property TransactionKey() As FieldOfGuid
            Get
                Return Me.transactionKeyField
            End Get
            Set
                Me.transactionKeyField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ShoppingCartId() As FieldOfInt32
            Get
                Return Me.shoppingCartIdField
            End Get
            Set
                Me.shoppingCartIdField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property SessionToken() As FieldOfGuid
            Get
                ' Independent of User.SessionToken; no lookup or comparison happens here.
                Return Me.sessionTokenField
            End Get
            Set
                Me.sessionTokenField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property DateCreated() As FieldOfDateTime
            Get
                Return Me.dateCreatedField
            End Get
            Set
                Me.dateCreatedField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property TransactionOrigin() As FieldOfInt32
            Get
                Return Me.transactionOriginField
            End Get
            Set
                ' Assigned as is; the matching TransactionOrigin on each item is left untouched.
                Me.transactionOriginField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ExternalId() As FieldOfString
            Get
                Return Me.externalIdField
            End Get
            Set
                Me.externalIdField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.lorravo.com/")>  _
    Partial Public Class ShoppingCartItem
        
        ''' <summary>
        ''' ID is a FieldOfInt32 wrapper. The item's identity and its revision are kept in separate
        ''' fields.
        ''' </summary>
        Private idField As FieldOfInt32
        
        Private externalIdField As FieldOfString
        
        ''' <summary>
        ''' PricePaid, OriginalPrice, Discount, DiscountAmount, DiscountVat and VATRate are each
        ''' stored independently, and nothing here recomputes one from another. An OriginalPrice of
        ''' 100 with a DiscountAmount of 20 does not set PricePaid to 80; whatever value was
        ''' assigned stays.
        ''' </summary>
        Private pricePaidField As FieldOfDouble
        
        ''' <summary>
        ''' The class does not fix VATRate's scale, so a rate of 20 and a rate of 0.2 are both
        ''' accepted without complaint.
        ''' </summary>
        Private vATRateField As FieldOfDouble
        
        Private originalPriceField As FieldOfDouble
        
        ''' <summary>
        ''' Discount and DiscountAmount sit side by side as identical Double wrappers, so nothing in
        ''' the types marks one as a ratio and the other as an amount.
        ''' </summary>
        Private discountField As FieldOfDouble
        
        Private discountAmountField As FieldOfDouble
        
        ''' <summary>
        ''' DiscountVat is kept apart from VATRate and is not derived from it or from
        ''' DiscountAmount.
        ''' </summary>
        Private discountVatField As FieldOfDouble
        
        ''' <summary>
        ''' UserIsMemberEu is stored on each item rather than on the cart, so items in one cart can
        ''' carry different values.
        ''' </summary>
        Private userIsMemberEuField As FieldOfBoolean
        
        Private dateCreatedField As FieldOfDateTime
        
        Private descriptionField As FieldOfString
        
        ''' <summary>
        ''' Category holds a ProductCategory directly, not through a FieldOf wrapper like the item's
        ''' other members.
        ''' </summary>
        Private categoryField As ProductCategory
        
        Private transactionKeyField As FieldOfGuid
        
        Private transactionOriginField As FieldOfInt32
        
        ''' <summary>
        ''' Revision is a FieldOfInt32 wrapper here but a plain Integer in UpdateItemInfo, so values
        ''' moving between the two must be unwrapped or wrapped.
        ''' </summary>
        Private revisionField As FieldOfInt32
        
        ''' <summary>
        ''' The same name, PaymentSource, refers to two different shapes: an integer wrapper here,
        ''' and the PaymentSource type itself in WebResultOfPaymentSource.Content.
        ''' </summary>
        Private paymentSourceField As FieldOfInt32
        
        '''<remarks/>
        Public Property ID() As FieldOfInt32
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ExternalId() As FieldOfString
            Get
                Return Me.externalIdField
            End Get
            Set
                Me.externalIdField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property PricePaid() As FieldOfDouble
            Get
                ' Returns the wrapper. Reading the number needs the wrapper's Content, and it
                ' fails with NullReferenceException if this returns Nothing.
                Return Me.pricePaidField
            End Get
            Set
                Me.pricePaidField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property VATRate() As FieldOfDouble
            Get
                Return Me.vATRateField
            End Get
            Set
                Me.vATRateField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property OriginalPrice() As FieldOfDouble
            Get
                Return Me.originalPriceField
            End Get
            Set
                Me.originalPriceField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Discount() As FieldOfDouble
            Get
                Return Me.discountField
            End Get
            Set
                ' Accepts any FieldOfDouble, including negative or above-one values; nothing here
                ' checks the range.
                Me.discountField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property DiscountAmount() As FieldOfDouble
            Get
                Return Me.discountAmountField
            End Get
            Set
                Me.discountAmountField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property DiscountVat() As FieldOfDouble
            Get
                Return Me.discountVatField
            End Get
            Set
                Me.discountVatField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property UserIsMemberEu() As FieldOfBoolean
            Get
                Return Me.userIsMemberEuField
            End Get
            Set
                Me.userIsMemberEuField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property DateCreated() As FieldOfDateTime
            Get
                Return Me.dateCreatedField
            End Get
            Set
                Me.dateCreatedField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Description() As FieldOfString
            Get
                Return Me.descriptionField
            End Get
            Set
                Me.descriptionField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Category() As ProductCategory
            Get
                Return Me.categoryField
            End Get
            Set
                ' Stores the category value unchanged.
                Me.categoryField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property TransactionKey() As FieldOfGuid
            Get
                Return Me.transactionKeyField
            End Get
            Set
                Me.transactionKeyField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property TransactionOrigin() As FieldOfInt32
            Get
                Return Me.transactionOriginField
            End Get
            Set
                Me.transactionOriginField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Revision() As FieldOfInt32
            Get
                Return Me.revisionField
            End Get
            Set
                Me.revisionField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property PaymentSource() As FieldOfInt32
            Get
                Return Me.paymentSourceField
            End Get
            Set
                ' Assigned independently of TransactionOrigin and TransactionKey.
                Me.paymentSourceField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.lorravo.com/")>  _
    Partial Public Class FieldOfDouble
        
        ''' <summary>
        ''' Holds the single Double behind every FieldOfDouble member of ShoppingCartItem. Reading
        ''' PricePaid.Content therefore needs PricePaid itself to be non-Nothing first, or a
        ''' NullReferenceException follows.
        ''' </summary>
        Private contentField As Double
        
        '''<remarks/>
        Public Property Content() As Double
            Get
                ' Content defaults to 0.0. A wrapper that exists but whose Content element was
                ' absent therefore reads as zero, the same as an explicit 0.
                Return Me.contentField
            End Get
            Set
                ' No rounding is applied on assignment, so a value like 19.99 keeps binary
                ' floating-point error, for example when multiplied by a VATRate.
                Me.contentField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.lorravo.com/")>  _
    Partial Public Class WebResultOfShoppingCart
        
        Private errorCodeField As Integer
        
        ''' <summary>
        ''' Content carries the whole ShoppingCart, items array included, next to the status code.
        ''' </summary>
        Private contentField As ShoppingCart
        
        '''<remarks/>
        Public Property ErrorCode() As Integer
            Get
                Return Me.errorCodeField
            End Get
            Set
                Me.errorCodeField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Content() As ShoppingCart
            Get
                ' Returns the cart object itself, so changes to its Items array affect this
                ' result's content.
                Return Me.contentField
            End Get
            Set
                Me.contentField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.lorravo.com/")>  _
    Partial Public Class WebResultOfDataTable
        
        Private errorCodeField As Integer
        
        ''' <summary>
        ''' DataTable implements IXmlSerializable, so XmlSerializer hands Content to the table's own
        ''' schema-and-data writer instead of walking its properties as it does for the other
        ''' classes here.
        ''' </summary>
        Private contentField As System.Data.DataTable
        
        '''<remarks/>
        Public Property ErrorCode() As Integer
            Get
                Return Me.errorCodeField
            End Get
            Set
                Me.errorCodeField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Content() As System.Data.DataTable
            Get
                ' Returned as deserialized, with whatever columns and rows the table's own reader
                ' produced.
                Return Me.contentField
            End Get
            Set
                Me.contentField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.lorravo.com/")>  _
    Partial Public Class WebResultOfString
        
        Private errorCodeField As Integer
        
        ''' <summary>
        ''' Content is a plain String rather than a FieldOfString wrapper, so it can be Nothing
        ''' directly, with no wrapper object in between.
        ''' </summary>
        Private contentField As String
        
        '''<remarks/>
        Public Property ErrorCode() As Integer
            Get
                Return Me.errorCodeField
            End Get
            Set
                Me.errorCodeField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Content() As String
            Get
                ' Returned without trimming or decoding.
                Return Me.contentField
            End Get
            Set
                Me.contentField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.lorravo.com/")>  _
    Partial Public Class UpdateItemInfo
        
        ''' <summary>
        ''' UpdateItemInfo uses raw types and lowercase property names. XmlSerializer takes element
        ''' names from those property names, so renaming addonGuid to AddonGuid would change the XML
        ''' element name the service sees.
        ''' </summary>
        Private addonGuidField As System.Guid
        
        Private filenameField As String
        
        ''' <summary>
        ''' cycle is an Integer here, while FMSDataInfo.Cycle is a FieldOfString and FMSAccess.Cycle
        ''' a plain String. Converting between the three is left to callers.
        ''' </summary>
        Private cycleField As Integer
        
        ''' <summary>
        ''' Plain Integer, so always serialized, and 0 when not set.
        ''' </summary>
        Private revisionField As Integer
        
        ''' <summary>
        ''' internalId is a plain String. FMSDataInfo carries a wrapped CycleInternalID instead, and
        ''' nothing here links the two.
        ''' </summary>
        Private internalIdField As String
        
        '''<remarks/>
        Public Property addonGuid() As System.Guid
            Get
                ' Returned by value; the Guid structure is copied to the caller.
                Return Me.addonGuidField
            End Get
            Set
                Me.addonGuidField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property filename() As String
            Get
                Return Me.filenameField
            End Get
            Set
                ' Stores the filename unchecked; no path or character validation takes place.
                Me.filenameField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property cycle() As Integer
            Get
                Return Me.cycleField
            End Get
            Set
                ' Any Integer is accepted, including negative values.
                Me.cycleField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property revision() As Integer
            Get
                Return Me.revisionField
            End Get
            Set
                Me.revisionField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property internalId() As String
            Get
                Return Me.internalIdField
            End Get
            Set
                Me.internalIdField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.lorravo.com/")>  _
    Partial Public Class FMSDataInfo
        
        ''' <summary>
        ''' Every member of FMSDataInfo is a FieldOf wrapper. Its add-on identity is AddonKey as a
        ''' FieldOfString, whereas UpdateItemInfo identifies an add-on by a Guid.
        ''' </summary>
        Private addonKeyField As FieldOfString
        
        Private publisherField As FieldOfString
        
        Private publisherDescriptionField As FieldOfString
        
        Private identifierField As FieldOfString
        
        Private customPathField As FieldOfString
        
        ''' <summary>
        ''' Name is a FieldOfString wrapper; its XML element is named after the property, Name.
        ''' </summary>
        Private nameField As FieldOfString
        
        ''' <summary>
        ''' Platform is an integer code whose values this class does not define or check.
        ''' </summary>
        Private platformField As FieldOfInt32
        
        ''' <summary>
        ''' HasProcedures is stored as received, not derived from any other member.
        ''' </summary>
        Private hasProceduresField As FieldOfBoolean
        
        ''' <summary>
        ''' Revision here is wrapped, while UpdateItemInfo.revision is a raw Integer.
        ''' </summary>
        Private revisionField As FieldOfInt32
        
        ''' <summary>
        ''' Cycle and CycleInternalID are two separate string wrappers, and this class does not
        ''' derive either from the other.
        ''' </summary>
        Private cycleField As FieldOfString
        
        Private cycleInternalIDField As FieldOfString
        
        '''<remarks/>
        Public Property AddonKey() As FieldOfString
            Get
                ' Returns the wrapper object; reading its text depends on the wrapper being
                ' present.
                Return Me.addonKeyField
            End Get
            Set
                Me.addonKeyField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Publisher() As FieldOfString
            Get
                Return Me.publisherField
            End Get
            Set
                Me.publisherField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property PublisherDescription() As FieldOfString
            Get
                Return Me.publisherDescriptionField
            End Get
            Set
                Me.publisherDescriptionField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Identifier() As FieldOfString
            Get
                Return Me.identifierField
            End Get
            Set
                Me.identifierField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property CustomPath() As FieldOfString
            Get
                Return Me.customPathField
            End Get
            Set
                Me.customPathField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Name() As FieldOfString
            Get
                Return Me.nameField
            End Get
            Set
                ' Replaces the name wrapper without comparing it to Identifier or AddonKey.
                Me.nameField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Platform() As FieldOfInt32
            Get
                Return Me.platformField
            End Get
            Set
                Me.platformField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property HasProcedures() As FieldOfBoolean
            Get
                Return Me.hasProceduresField
            End Get
            Set
                Me.hasProceduresField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Revision() As FieldOfInt32
            Get
                Return Me.revisionField
            End Get
            Set
                Me.revisionField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Cycle() As FieldOfString
            Get
                Return Me.cycleField
            End Get
            Set
                Me.cycleField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property CycleInternalID() As FieldOfString
            Get
                Return Me.cycleInternalIDField
            End Get
            Set
                Me.cycleInternalIDField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.lorravo.com/")>  _
    Partial Public Class FMSAccess
        
        ''' <summary>
        ''' PackagePurchased holds an FMSCyclePackage. All other FMSAccess members are plain values,
        ''' so XmlSerializer always writes them, and each reads as its type's default when absent
        ''' from the XML.
        ''' </summary>
        Private packagePurchasedField As FMSCyclePackage
        
        ''' <summary>
        ''' StartCycle and EndCycle are plain integers. Nothing checks that StartCycle is not above
        ''' EndCycle, and AvailableCycles is stored rather than computed. With StartCycle 5 and
        ''' EndCycle 8, AvailableCycles still holds whatever was assigned, not 4.
        ''' </summary>
        Private startCycleField As Integer
        
        Private endCycleField As Integer
        
        ''' <summary>
        ''' CurrentCycleUsed is a Boolean flag kept apart from the CycleUsed count; neither updates
        ''' the other.
        ''' </summary>
        Private currentCycleUsedField As Boolean
        
        ''' <summary>
        ''' PaymentDate, DateCreated and ExpiryDate are Date structures, so they are never Nothing;
        ''' an unset one holds DateTime.MinValue. No comparison between ExpiryDate and the current
        ''' time happens in this class.
        ''' </summary>
        Private paymentDateField As Date
        
        Private dateCreatedField As Date
        
        Private expiryDateField As Date
        
        ''' <summary>
        ''' CycleUsed is an Integer, whereas Cycle below is a String, so matching a used cycle
        ''' number to a cycle name is left to callers.
        ''' </summary>
        Private cycleUsedField As Integer
        
        Private cycleField As String
        
        ''' <summary>
        ''' HasAccess is stored as sent. This class does not derive it from ExpiryDate,
        ''' AvailableCycles or CurrentCycleUsed.
        ''' </summary>
        Private hasAccessField As Boolean
        
        Private availableCyclesField As Integer
        
        '''<remarks/>
        Public Property PackagePurchased() As FMSCyclePackage
            Get
                ' Returns the package value as stored.
                Return Me.packagePurchasedField
            End Get
            Set
                Me.packagePurchasedField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property StartCycle() As Integer
            Get
                Return Me.startCycleField
            End Get
            Set
                Me.startCycleField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property EndCycle() As Integer
            Get
                Return Me.endCycleField
            End Get
            Set
                Me.endCycleField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property CurrentCycleUsed() As Boolean
            Get
                Return Me.currentCycleUsedField
            End Get
            Set
                Me.currentCycleUsedField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property PaymentDate() As Date
            Get
                Return Me.paymentDateField
            End Get
            Set
                Me.paymentDateField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property DateCreated() As Date
            Get
                Return Me.dateCreatedField
            End Get
            Set
                Me.dateCreatedField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ExpiryDate() As Date
            Get
                Return Me.expiryDateField
            End Get
            Set
                ' Assigned without checking that it falls after PaymentDate or DateCreated.
                Me.expiryDateField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property CycleUsed() As Integer
            Get
                Return Me.cycleUsedField
            End Get
            Set
                Me.cycleUsedField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Cycle() As String
            Get
                Return Me.cycleField
            End Get
            Set
                Me.cycleField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property HasAccess() As Boolean
            Get
                Return Me.hasAccessField
            End Get
            Set
                ' Setting this changes only the flag; no date or cycle member is adjusted.
                Me.hasAccessField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property AvailableCycles() As Integer
            Get
                Return Me.availableCyclesField
            End Get
            Set
                ' Any Integer is accepted, negative values included.
                Me.availableCyclesField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.lorravo.com/")>  _
    Partial Public Class ClipItem
        
        ''' <summary>
        ''' Sequence is an Integer stored on each item. Clip does not sort its Items by it, so array
        ''' order and Sequence order can differ.
        ''' </summary>
        Private sequenceField As Integer
        
        ''' <summary>
        ''' Display, Code and Key are plain strings with no cross-checks between them.
        ''' </summary>
        Private displayField As String
        
        Private codeField As String
        
        Private keyField As String
        
        ''' <summary>
        ''' DateCreated is a String here, unlike the Date and FieldOfDateTime members elsewhere. No
        ''' date parsing or culture conversion happens on read or write, so callers parse it
        ''' themselves.
        ''' </summary>
        Private dateCreatedField As String
        
        '''<remarks/>
        Public Property Sequence() As Integer
            Get
                Return Me.sequenceField
            End Get
            Set
                Me.sequenceField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Display() As String
            Get
                Return Me.displayField
            End Get
            Set
                Me.displayField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Code() As String
            Get
                Return Me.codeField
            End Get
            Set
                Me.codeField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Key() As String
            Get
                ' Returned unchanged; this class never checks whether keys are unique within a
                ' Clip.
                Return Me.keyField
            End Get
            Set
                Me.keyField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property DateCreated() As String
            Get
                Return Me.dateCreatedField
            End Get
            Set
                Me.dateCreatedField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.lorravo.com/")>  _
    Partial Public Class Clip
        
        ''' <summary>
        ''' The Clip's own Name and Key are plain strings, separate from the Key carried by each
        ''' ClipItem.
        ''' </summary>
        Private nameField As String
        
        Private keyField As String
        
        ''' <summary>
        ''' Items is marked below with XmlArrayItemAttribute, IsNullable false. A Nothing entry in
        ''' the array is therefore not written with an xsi:nil marker, which differs from the
        ''' unmarked ShoppingCart.Items.
        ''' </summary>
        Private itemsField() As ClipItem
        
        '''<remarks/>
        Public Property Name() As String
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Key() As String
            Get
                Return Me.keyField
            End Get
            Set
                Me.keyField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlArrayItemAttribute(IsNullable:=false)>  _
        Public Property Items() As ClipItem()
            Get
                ' Returns the live array, so element assignments through it change this Clip
                ' without going through the setter.
                Return Me.itemsField
            End Get
            Set
                ' Stores the array reference itself rather than a copy.
                Me.itemsField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.lorravo.com/")>  _
    Partial Public Class FavoriteCharts
        
        ''' <summary>
        ''' Type is a raw Integer whose codes this class does not define. Code and Fullname are
        ''' plain strings with no link to ChartIndex or ClipItem.
        ''' </summary>
        Private typeField As Integer
        
        Private codeField As String
        
        Private fullnameField As String
        
        '''<remarks/>
        Public Property Type() As Integer
            Get
                Return Me.typeField
            End Get
            Set
                Me.typeField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Code() As String
            Get
                ' Returned as stored, with no case normalisation, so lookups by Code must match
                ' case themselves if needed.
                Return Me.codeField
            End Get
            Set
                Me.codeField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Fullname() As String
            Get
                Return Me.fullnameField
            End Get
            Set
                Me.fullnameField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.lorravo.com/")>  _
    Partial Public Class ChartIndex
        
        ''' <summary>
        ''' Version is kept as a String. Any ordering done on it as text puts "10" before "9", so
        ''' numeric comparison needs parsing first.
        ''' </summary>
        Private versionField As String
        
        ''' <summary>
        ''' FileUrl is a plain String and is never validated as a URI here.
        ''' </summary>
        Private fileUrlField As String
        
        '''<remarks/>
        Public Property Version() As String
            Get
                Return Me.versionField
            End Get
            Set
                Me.versionField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property FileUrl() As String
            Get
                ' Returned unchanged; resolving or downloading the file happens elsewhere.
                Return Me.fileUrlField
            End Get
            Set
                Me.fileUrlField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class GetCreditLogCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the raw object array from the asynchronous call. Only slot 0 is ever read, by
        ''' Result.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Friend access limits construction to code in the same assembly. The array may be
        ''' Nothing; it is only indexed when Result is read.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' The base class keeps the exception, the cancel flag and the caller's user state,
            ' which it exposes as Error, Cancelled and UserState.
            MyBase.New(exception, cancelled, userState)
            ' Keeps the array by reference; it is not copied.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                ' RaiseExceptionIfNecessary throws a TargetInvocationException wrapping Error when
                ' Error is set, and an InvalidOperationException when Cancelled is True. A failed
                ' or cancelled call therefore never reaches the index below.
                Me.RaiseExceptionIfNecessary
                ' CType to DataSet returns Nothing for a Nothing slot and throws
                ' InvalidCastException if slot 0 holds another type. An empty array throws
                ' IndexOutOfRangeException at this point.
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class GetOtherDownloadsCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Same shape as GetCreditLogCompletedEventArgs: one object array whose first slot is the
        ''' DataSet result.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' Error, Cancelled and UserState all come from the base class; this class adds only
            ' the results array.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                ' Reading Result after a failed call throws instead of returning, so check Error
                ' first if no exception is wanted.
                Me.RaiseExceptionIfNecessary
                ' Each read casts slot 0 again; no typed copy is cached between reads.
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class GetBannedDomainsCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Only the first element of this array is meaningful to Result; any further elements are
        ''' ignored.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' Passing a non-Nothing exception here makes every later read of Result throw.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                ' The check runs on every read, not once at construction.
                Me.RaiseExceptionIfNecessary
                ' A Nothing slot yields Nothing here rather than an empty DataSet, so callers test
                ' for Nothing before reading tables.
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class GetAccumulatedCreditCountCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Stores an Integer result boxed in the first slot of an object array.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' The cancel flag passed here, when True, makes Result throw
            ' InvalidOperationException, provided no error was also passed.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Integer
            Get
                ' Guards the cast below, so no boxed value is read from a failed call.
                Me.RaiseExceptionIfNecessary
                ' Because the slot is Object, CType applies the runtime conversion rules. A boxed
                ' 42 returns 42, a string "42" would also convert to 42, and Nothing becomes 0, so
                ' a missing value and a real zero look alike.
                Return CType(Me.results(0),Integer)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class GetPointCountCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Same pattern as the credit-count arguments: an Integer result carried in slot 0 of an
        ''' object array.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' UserState passes through unchanged, so one completion handler can tell apart several
            ' overlapping calls by it.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Integer
            Get
                ' Throws before any cast when the call failed, so the integer conversion below
                ' never sees a failed call's array.
                Me.RaiseExceptionIfNecessary
                ' A slot holding a Double such as 2.5 would be converted to Integer with banker's
                ' rounding, giving 2, rather than raising an error.
                Return CType(Me.results(0),Integer)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class GetEnrouteChartIndexCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Result type is DataSet, as for the credit log, not the ChartIndex class defined above.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' The exception passed here is the one RaiseExceptionIfNecessary later wraps.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                ' Reading Result is the point where a stored exception surfaces to the caller.
                Me.RaiseExceptionIfNecessary
                ' The same DataSet instance is returned on every read, so changes made by one
                ' reader are visible to the next.
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class ActiveUserCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Integer result in slot 0; this class gives no meaning to particular values.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' Construction itself never throws for a failed call; the failure is deferred until
            ' Result is read.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Integer
            Get
                ' Cancelled and Error are checked before the array is touched.
                Me.RaiseExceptionIfNecessary
                ' A Nothing slot converts to 0 instead of throwing, so 0 cannot by itself show
                ' that a value was returned.
                Return CType(Me.results(0),Integer)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class LoginCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the completed call's outputs; Result exposes the first as an Integer.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' Stores the failure details in the base class, where the guard in Result reads them.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Integer
            Get
                ' When Error is set, the exception that reaches the caller is a
                ' TargetInvocationException whose InnerException holds the original failure.
                Me.RaiseExceptionIfNecessary
                ' Converts slot 0 to Integer at each read; a boxed Integer such as 1 comes back as
                ' 1.
                Return CType(Me.results(0),Integer)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class CreateUserCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Array-based result holder, with the Integer outcome expected in slot 0.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' Cancel and error state are fixed at construction and never change afterwards.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Integer
            Get
                ' Throws rather than returning a default when the call did not complete normally.
                Me.RaiseExceptionIfNecessary
                ' An empty results array raises IndexOutOfRangeException here, after the guard has
                ' passed.
                Return CType(Me.results(0),Integer)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class SetupSecureQuestionCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Integer outcome is held in slot 0 of this array.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' The base constructor receives the arguments in the order exception, cancelled,
            ' userState, which differs from this constructor's parameter order.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Integer
            Get
                ' The guard runs before the index, so a cancelled call raises
                ' InvalidOperationException rather than an index or cast error.
                Me.RaiseExceptionIfNecessary
                ' A boolean True in the slot would convert to -1 under VB rules, not 1.
                Return CType(Me.results(0),Integer)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.34209"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class GetTransactionOriginDataCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' The last of the DataSet-returning argument classes; the result sits in slot 0.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' The user state passed here is returned untouched through UserState.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                ' Error is tested before Cancelled, so a call carrying both surfaces the wrapped
                ' error.
                Me.RaiseExceptionIfNecessary
                ' Returns the DataSet by reference; no tables are copied or filtered here.
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class
    
End Namespace
