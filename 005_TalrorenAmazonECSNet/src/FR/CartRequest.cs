using System;
using Talroren.AmazonECSNet.FR.WebServices;

namespace Talroren.AmazonECSNet.FR {
	/// <summary>
	/// The CartRequest class allows you to call all relevant ECS Shopping Cart
	/// methods including the following methods:
	/// AddToCart
	/// ClearCart
	/// CreateCart
	/// GetCart
	/// ModifyCart
	/// 
	/// </summary>
	public sealed class CartRequest : Request {

		/// <summary>
		/// Each response field keeps the last reply of its kind, or null after a failed call, so
		/// a stale reply is never read as a new one. The request objects below are
		/// reused by every call and refilled before each send.
		/// </summary>
		private CartAddResponse cartAddResponse;
		private CartCreateResponse cartCreateResponse;
		private CartGetResponse cartGetResponse;
		private CartModifyResponse cartModifyResponse;
		private CartClearResponse cartClearResponse;

		/// <summary>
		/// cartId and hmac are set only by CreateCart or by the setters, and every other call needs
		/// both. Setting them lets a caller resume an existing cart.
		/// </summary>
		private string cartId;
		private string hmac;
		/// <summary>
		/// purchaseURL and subTotal follow the latest reply. They are null after ClearCart or when
		/// a reply holds no line items.
		/// </summary>
		private string purchaseURL;
		private string subTotal;

		/// <summary>
		/// The CartRequest.Cartid property holds the Cart id
		/// </summary>
		public string CartId {
			get {
				return cartId;
			}
			set {
				cartId = value;
			}
		}
		/// <summary>
		/// The CartRequest.HMAC property holds the HMAC
		/// </summary>
		public string HMAC {
			get {
				return hmac;
			}
			set {
				hmac = value;
			}
		}
		/// <summary>
		/// The CartRequest.PurchaseURL property holds the URL
		/// where the cart can be viewed
		/// </summary>
		public string PurchaseURL {
			get {
				return purchaseURL;
			}
		}
		/// <summary>
		/// The CartRequest.SubTotal property holds the total amount
		/// for the order as calculated by ECS
		/// </summary>
		public string SubTotal {
			get {
				return subTotal;
			}
		}

		private CartAdd cartAdd = new CartAdd();
		private CartAddRequest cartAddRequest = new CartAddRequest();

		private CartCreate cartCreate = new CartCreate();
		private CartCreateRequest cartCreateRequest = new CartCreateRequest();

		private CartGet cartGet = new CartGet();
		private CartGetRequest cartGetRequest = new CartGetRequest();
	
		private CartModify cartModify = new CartModify();
		private CartModifyRequest cartModifyRequest = new CartModifyRequest();

		private CartClear cartClear = new CartClear();
		private CartClearRequest cartClearRequest = new CartClearRequest();

		public CartRequest() {			
		}

		/// <summary>
		/// CartRequest.CreateCart creates a new remote shopping cart.
		/// </summary>
		/// <param name="ASIN">The unique ID of the item you are creating 
		/// a new cart to contain.</param>
		/// <returns>Array containing shopping cart line item objects.</returns>
		public CartItem[] CreateCart(string ASIN) {
			// Copied on every call so a change to the inherited values applies to the next
			// request.
			this.cartCreate.SubscriptionId = this.subscriptionId;
			this.cartCreate.AssociateTag = this.associateTag;

			CartCreateRequestItem item = new CartCreateRequestItem();
			item.ASIN = ASIN;
			// A new cart always starts with one unit of the single given item. Quantities are sent
			// as text.
			item.Quantity = "1";
			cartCreateRequest.Items = new CartCreateRequestItem[1] {item};

			this.cartCreate.Request = new CartCreateRequest[1] {this.cartCreateRequest};
		
			// A failed call is written to the console and leaves no response, which becomes an
			// exception below.
			try {				
				this.cartCreateResponse = this.amazonService.CartCreate(this.cartCreate);
			} catch(Exception exc) {
				Console.WriteLine(exc.ToString());		
				this.cartCreateResponse = null;
			}

			Cart[] carts = this.cartCreateResponse == null ? null : this.cartCreateResponse.Cart;
			if (carts == null) {
				throw new Exception("Server Error - no response received");
			}
			// Only the first cart and its first error are read, since one request element is sent.
			// The server's message becomes the exception text.
			if (carts[0].Request.Errors != null) {	
				throw new Exception(carts[0].Request.Errors[0].Message);
			}
			if (carts != null) {
				Cart cart = carts[0];
				if (cart != null) {
					// Only CreateCart takes the id and HMAC from the reply. Later calls send them
					// back unchanged.
					this.hmac = cart.HMAC;
					this.cartId = cart.CartId;
					this.purchaseURL = cart.PurchaseURL;
					// FormattedPrice is display text, so SubTotal is not a number to compute with.
					this.subTotal = cart.SubTotal.FormattedPrice;
					CartItems cis = cart.CartItems;
					if (cis != null) {
						CartItem[] CIArray = cis.CartItem;
						if (CIArray != null) {
							return CIArray;
						}
					}
				}
			}
			// Reached when the reply has no line items. The caller then gets null rather than an
			// empty array, and the link and subtotal are cleared.
			this.purchaseURL = null;
			this.subTotal = null;
			return null;		
		}

		/// <summary>
		/// CartRequest.AddToCart adds an item to the remote 
		/// shopping cart using CartRequest.CartId and CartRequest.hmac. 
		/// You must already have a valid cart created using 
		/// CartRequest.CreateCart before calling this method.
		/// </summary>
		/// <param name="ASIN">The unique ID of the item you are adding 
		/// to the already created shopping cart.</param>
		/// <returns>Array containing shopping cart line item objects.</returns>
		public CartItem[] AddToCart(string ASIN) {
			this.cartAdd.SubscriptionId = this.subscriptionId;
			this.cartAdd.AssociateTag = this.associateTag;

			// Without a cart from CreateCart or from the CartId and HMAC setters, the call is
			// refused before anything is sent.
			if (this.cartId == null) {
				throw new Exception("Error - Cart Id is null.");			
			}

			if (this.hmac == null) {
				throw new Exception("Error - HMAC is null.");			
			}
			
			this.cartAddRequest.CartId = this.cartId;
			this.cartAddRequest.HMAC = this.hmac;

			CartAddRequestItem item = new CartAddRequestItem();
			item.ASIN = ASIN;
			// Each call adds one unit of one item.
			item.Quantity = "1";
			cartAddRequest.Items = new CartAddRequestItem[1] {item};

			this.cartAdd.Request = new CartAddRequest[1] {this.cartAddRequest};
		
			try {				
				this.cartAddResponse = this.amazonService.CartAdd(this.cartAdd);
			} catch(Exception exc) {
				Console.WriteLine(exc.ToString());		
				this.cartAddResponse = null;
			}

			Cart[] carts = this.cartAddResponse == null ? null : this.cartAddResponse.Cart;
			if (carts == null) {
				throw new Exception("Server Error - no response received");
			}
			if (carts[0].Request.Errors != null) {	
				throw new Exception(carts[0].Request.Errors[0].Message);
			}
			if (carts != null) {
				Cart cart = carts[0];
				if (cart != null) {
					// The id and HMAC stay as they were. Only the link and subtotal are refreshed.
					this.purchaseURL = cart.PurchaseURL;
					this.subTotal = cart.SubTotal.FormattedPrice;
					CartItems cis = cart.CartItems;
					if (cis != null) {
						CartItem[] CIArray = cis.CartItem;
						if (CIArray != null) {
							return CIArray;
						}
					}
				}
			}
			this.purchaseURL = null;
			this.subTotal = null;
			return null;		
		}

		/// <summary>
		/// The CartRequest.GetCart method retrieves the specified shopping cart 
		/// from the server and returns it to the caller.  You must 
		/// already have a valid cart created using CartRequest.CreateCart 
		/// before calling this method.
		/// </summary>
		/// <returns>Array containing shopping cart line item objects.</returns>
		public CartItem[] GetCart() {
			this.cartGet.SubscriptionId = this.subscriptionId;
			this.cartGet.AssociateTag = this.associateTag;

			if (this.cartId == null) {
				throw new Exception("Error - Cart Id is null.");			
			}

			if (this.hmac == null) {
				throw new Exception("Error - HMAC is null.");			
			}
			
			this.cartGetRequest.CartId = this.cartId;
			this.cartGetRequest.HMAC = this.hmac;

			this.cartGet.Request = new CartGetRequest[1] {this.cartGetRequest};
		
			try {				
				// Reading the cart refreshes the link and subtotal from the server without
				// changing its items.
				this.cartGetResponse = this.amazonService.CartGet(this.cartGet);
			} catch(Exception exc) {
				Console.WriteLine(exc.ToString());		
				this.cartGetResponse = null;
			}

			Cart[] carts = this.cartGetResponse == null ? null : this.cartGetResponse.Cart;
			if (carts == null) {
				throw new Exception("Server Error - no response received");
			}
			if (carts[0].Request.Errors != null) {	
				throw new Exception(carts[0].Request.Errors[0].Message);
			}
			if (carts != null) {
				Cart cart = carts[0];
				if (cart != null) {
					this.purchaseURL = cart.PurchaseURL;
					// An empty cart's reply has no subtotal.
					this.subTotal = cart.SubTotal == null ? null : cart.SubTotal.FormattedPrice;
					CartItems cis = cart.CartItems;
					if (cis != null) {
						CartItem[] CIArray = cis.CartItem;
						if (CIArray != null) {
							return CIArray;
						}
					}
				}
			}
			this.purchaseURL = null;
			this.subTotal = null;
			return null;		
		}

		/// <summary>
		/// The CartRequest.ModifyCart method alters the quantities of the 
		/// items currently held in the shopping cart. You must already have
		/// a valid cart created using CartRequest.CreateCart before calling
		/// this method.
		/// </summary>
		/// <param name="ASINArray">The unique IDs of all items already in 
		/// the cart.</param>
		/// <param name="quantityArray">The desired quantities of the items 
		/// you are modifying.</param>
		/// <returns>Array containing shopping cart line item objects.</returns>
		public CartItem[] ModifyCart(string[] ASINArray, string[] quantityArray) {
			this.cartModify.SubscriptionId = this.subscriptionId;	
			this.cartModify.AssociateTag = this.associateTag;

			if (this.cartId == null) {
				throw new Exception("Error - Cart Id is null.");			
			}

			if (this.hmac == null) {
				throw new Exception("Error - HMAC is null.");			
			}
			
			this.cartModifyRequest.CartId = this.cartId;
			this.cartModifyRequest.HMAC = this.hmac;

			CartModifyRequestItem item;
			// Both arrays pair by index. For ASINArray {"a","b"} and quantityArray {"2","0"}, two
			// items are sent: "a" with 2 and "b" with 0. Unequal lengths throw before the request
			// is built.
			CartModifyRequestItem[] items = new CartModifyRequestItem[ASINArray.Length];
			if (ASINArray.Length != quantityArray.Length) {
				throw new Exception("Error - Lengths of parameter arrays don't match");
			}

			for (int j = 0; j < ASINArray.Length; j++) {
				item = new CartModifyRequestItem();
				item.Quantity = quantityArray[j];
				// Entries are sent as CartItemId values, whatever the parameter name says.
				item.CartItemId = ASINArray[j];
				items[j] = item;
			}
			this.cartModifyRequest.Items = items;

			this.cartModify.Request = new CartModifyRequest[1] {this.cartModifyRequest};
		
			try {				
				this.cartModifyResponse = this.amazonService.CartModify(this.cartModify);
			} catch(Exception exc) {
				Console.WriteLine(exc.ToString());		
				this.cartModifyResponse = null;
			}

			Cart[] carts = this.cartModifyResponse == null ? null : this.cartModifyResponse.Cart;
			if (carts == null) {
				throw new Exception("Server Error - no response received");
			}
			if (carts[0].Request.Errors != null) {	
				throw new Exception(carts[0].Request.Errors[0].Message);
			}
			if (carts != null) {
				Cart cart = carts[0];
				if (cart != null) {
					// Reset first, so a reply without a link or subtotal leaves null rather than a
					// value from an earlier call.
					this.purchaseURL = null;
					this.subTotal = null;
					if (cart.PurchaseURL != null) {
						this.purchaseURL = cart.PurchaseURL;
					}
					if ((cart.SubTotal != null) && (cart.SubTotal.FormattedPrice != null)) {
						this.subTotal = cart.SubTotal.FormattedPrice;
					}
					CartItems cis = cart.CartItems;
					if (cis != null) {
						CartItem[] CIArray = cis.CartItem;
						if (CIArray != null) {
							return CIArray;
						}
					}
				}
			}
			this.purchaseURL = null;
			this.subTotal = null;
			return null;		
		}

		/// <summary>
		/// The CartRequest.ClearCart method will empty all items from
		/// the cart. You must already have a valid cart created
		/// using CartRequest.CreateCart before calling this method.
		/// </summary>
		/// <returns>Array containing shopping cart line item objects.</returns>
		public CartItem[] ClearCart() {	
			this.cartClear.SubscriptionId = this.subscriptionId;	
			this.cartClear.AssociateTag = this.associateTag;

			if (this.cartId == null) {
				throw new Exception("Error - Cart Id is null.");			
			}

			if (this.hmac == null) {
				throw new Exception("Error - HMAC is null.");			
			}
			
			this.cartClearRequest.CartId = this.cartId;
			this.cartClearRequest.HMAC = this.hmac;

			this.cartClear.Request = new CartClearRequest[1] {this.cartClearRequest};
		
			try {				
				this.cartClearResponse = this.amazonService.CartClear(this.cartClear);
			} catch(Exception exc) {
				Console.WriteLine(exc.ToString());		
				this.cartClearResponse = null;
			}

			Cart[] carts = this.cartClearResponse == null ? null : this.cartClearResponse.Cart;
			if (carts == null) {
				throw new Exception("Server Error - no response received");
			}
			if (carts[0].Request.Errors != null) {	
				throw new Exception(carts[0].Request.Errors[0].Message);
			}
			if (carts != null) {
				Cart cart = carts[0];
				if (cart != null) {
					// After emptying, the link and subtotal are always cleared, whatever the reply
					// holds.
					this.purchaseURL = null;
					this.subTotal = null;
					CartItems cis = cart.CartItems;
					if (cis != null) {
						CartItem[] CIArray = cis.CartItem;
						if (CIArray != null) {
							return CIArray;
						}
					}
				}
			}
			this.purchaseURL = null;
			this.subTotal = null;
			return null;		
		}
	}
}
