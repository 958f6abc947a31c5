using System;
using System.Security.Cryptography;
using Talroren.AmazonECSNet.DE.WebServices;

namespace Talroren.AmazonECSNet.DE
{
	/// <summary>
	/// Handles all the methods that have to do with a user's Cart. This class
	/// should not be used against Amazon during the development/prototype phase,
	/// since this creates shopping carts on the Amazon.com servers.
	/// </summary>
	public sealed class CartRequest : Request
	{
		/// <summary>
		/// These objects are created once per instance and reused. Each method reassigns the fields
		/// it sends before calling the service, so request values from an earlier call are not
		/// resent. A response field is null after a failed call, so a stale reply is never read.
		/// </summary>
		CartAdd cartAdd = new CartAdd();
		CartAddRequest cartAddRequest = new CartAddRequest();
		CartAddResponse cartAddResponse;
		CartCreate cartCreate = new CartCreate();
		CartCreateRequest cartCreateRequest = new CartCreateRequest();
		CartCreateResponse cartCreateResponse;
		CartGet cartGet = new CartGet();
		CartGetRequest cartGetRequest = new CartGetRequest();
		CartGetResponse cartGetResponse;
		CartModify cartModify = new CartModify();
		CartModifyRequest cartModifyRequest = new CartModifyRequest();
		CartModifyResponse cartModifyResponse;
		CartClear cartClear = new CartClear();
		CartClearRequest cartClearRequest = new CartClearRequest();
		CartClearResponse cartClearResponse;

		/// <summary>
		/// CartId and HMAC together identify the cart on the server. Every method except CreateCart
		/// throws before sending if either is null. Setting both allows a new instance to work on
		/// an existing cart.
		/// </summary>
		string cartId = null;
		string hmac = null;

		/// <summary>
		/// These hold the values from the latest cart response, and are null whenever that response
		/// carried no items.
		/// </summary>
		string purchaseURL = null;
		string subTotal = null;

		/// <summary>
		/// This property holds the purchase URL returned from both the
		/// AddToCart and GetCart requests. This property gets populated after
		/// GetCart and AddToCart are executed.
		/// </summary>
		public string PurchaseURL
		{
			get
			{
				return purchaseURL;
			}
		}
		/// <summary>
		/// This property holds the subTotal returned from both the
		/// AddToCart and GetCart requests. This property gets populated after
		/// GetCart and AddToCart are executed.
		/// </summary>
		public string SubTotal
		{
			get
			{
				return subTotal;
			}
		}
		/// <summary>
		/// This property gets populated after CreateCall is executed.
		/// CartId must be set in order for Amazon.com to identify the user's
		/// cart. Use when sending cart messages back to Amazon.com.
		/// </summary>
		public string CartId
		{
			get
			{
				return cartId;
			}
			set
			{
				cartId = value;
			}
		}
		/// <summary>
		/// This property gets populated after CreateCall is executed.
		/// HMAC must be set in order for Amazon.com to identify the user's
		/// cart. Use when sending cart messages back to Amazon.com.
		/// </summary>
		public string HMAC
		{
			get
			{
				return hmac;
			}
			set
			{
				hmac = value;
			}
		}

		/// <summary>
		/// Constructor
		/// </summary>
		public CartRequest() : base () {}

		/// <summary>
		/// This method creates an Amazon.com shopping cart for the user and
		/// adds the Item to the cart. Both Amazon.com Web Services API and
		/// Amazon.com servers check the validity of the ASIN parameter. If the
		/// ASIN is invalid (e.g., missing), then you will get an exception. 
		/// Item objects returned
		/// from this method contain only Small ResponseGroup data since that is
		/// all that is returned from Amazon.com. 
		/// </summary> 
		/// <returns>
		/// Amazon.com populates the following read-only properties after making the
		/// CreateCall: PurchaseURL, SubTotal. The CartId and HMAC properties need to be
		/// set in order for future cart calls to succeed.
		/// </returns>
		/// <exception cref="System.Exception">
		/// Thrown when no response is received or when Amazon.com
		/// returns an error for the request.
		/// </exception>
		public CartItem[] CreateCart(string ASIN)
		{
			// The credentials come from the base Request and are assigned to the message on every
			// call.
			cartCreate.SubscriptionId = subscriptionId;
			cartCreate.AssociateTag = associateTag;

			CartCreateRequestItem item = new CartCreateRequestItem();
			item.ASIN = ASIN;
			// Each call adds exactly one unit. The service types take the quantity as a string.
			item.Quantity = "1";

			CartCreateRequestItem [] itemArray = {item};
			cartCreateRequest.Items = itemArray;
			// Only one request is sent per call, so only cart[0] of the response is read.
			cartCreate.Request = new CartCreateRequest[1] {cartCreateRequest};

			try
			{
				cartCreateResponse = amazonService.CartCreate(cartCreate);
			}
			catch (Exception e)
			{
				System.Console.WriteLine(e.ToString());
				cartCreateResponse = null;
			}

			Cart[] cart = cartCreateResponse == null ? null : cartCreateResponse.Cart;

			if (cart == null)
			{
				throw new Exception("Server Error - no response received");
			}

			// Only the first error's message is thrown; any further errors are dropped.
			if (cart[0].Request.Errors != null)
			{
				throw new Exception(cart[0].Request.Errors[0].Message);
			}
			if (cart != null)
			{
				Cart cartTemp = cart[0];

				if (cartTemp != null)
				{
					// Only CreateCart stores the cart's HMAC and id. Later calls send these values
					// back and never replace them.
					hmac = cartTemp.HMAC;
					cartId = cartTemp.CartId;
					purchaseURL = cartTemp.PurchaseURL;
					// FormattedPrice is a display string, so SubTotal holds text, not a number.
					subTotal = cartTemp.SubTotal.FormattedPrice;

					CartItems tempCartItems = cartTemp.CartItems;

					if (tempCartItems != null)
					{
						CartItem[] tempCartItem = tempCartItems.CartItem;

						if (tempCartItem != null)
						{
							return tempCartItem;
						}
					}
				}
			}

			// An empty cart clears PurchaseURL and SubTotal, even values just read above. It
			// returns null instead of an empty array, so callers must test for null.
			purchaseURL = null;
			subTotal = null;
			return null;
		}
		/// <summary>
		/// This method requires valid cartId and hmac values. This method
		/// does not create a new cart. You must first create an Amazon.com
		/// shopping cart for the user and then use the addToCart method to add
		/// Items to the cart. The cartId and hmac are returned after calling
		/// the CreateCall. Both Amazon.com Web Services API and Amazon.com
		/// servers check the validity of the ASIN parameter. If the ASIN is
		/// invalid (e.g., missing), then you will get an exception. Item objects
		/// returned from this method contain only Small
		/// Response Group data since that is all that is returned from
		/// Amazon.com.
		/// </summary>
		/// <returns>
		/// Amazon.com populates the following read-only properties after making the
		/// AddToCartCall: PurchaseURL, SubTotal. The CartId and HMAC properties need to be
		/// set in order for future cart calls to succeed.
		/// </returns>
		/// <exception cref="System.Exception">
		/// Thrown when CartId or HMAC is null, when no response is received
		/// or when Amazon.com returns an error for the request.
		/// </exception>
		public CartItem[] AddToCart(string ASIN)
		{
			cartAdd.SubscriptionId = subscriptionId;
			cartAdd.AssociateTag = associateTag;

			// Both checks run before the request is filled or sent, so a missing id or HMAC never
			// reaches the service.
			if (cartId == null)
			{
				throw new Exception("Error - Cart Id is null.");
			}
			
			if (hmac == null)
			{
				throw new Exception("Error - HMAC is null.");
			}

			cartAddRequest.CartId = cartId;
			cartAddRequest.HMAC = hmac;
			
			CartAddRequestItem item = new CartAddRequestItem();
			item.ASIN = ASIN;
			item.Quantity = "1";

			CartAddRequestItem [] itemArray = {item};
			cartAddRequest.Items = itemArray;
			cartAdd.Request = new CartAddRequest[1] {cartAddRequest};

			try
			{
				cartAddResponse = amazonService.CartAdd(cartAdd);
			}
			catch (Exception e)
			{
				System.Console.WriteLine(e.ToString());
				cartAddResponse = null;
			}

			Cart[] cart = cartAddResponse == null ? null : cartAddResponse.Cart;

			if (cart == null)
			{
				throw new Exception("Server Error - no response received");
			}

			if (cart[0].Request.Errors != null)
			{
				throw new Exception(cart[0].Request.Errors[0].Message);
			}
			if (cart != null)
			{
				Cart cartTemp = cart[0];

				if (cartTemp != null)
				{
					// Unlike CreateCart, this leaves the cart id and HMAC as they were.
					purchaseURL = cartTemp.PurchaseURL;
					subTotal = cartTemp.SubTotal.FormattedPrice;

					CartItems tempCartItems = cartTemp.CartItems;

					if (tempCartItems != null)
					{
						CartItem[] tempCartItem = tempCartItems.CartItem;

						if (tempCartItem != null)
						{
							return tempCartItem;
						}
					}
				}
			}

			purchaseURL = null;
			subTotal = null;
			return null;
		}
		/// <summary>
		/// This method requires valid cartId and hmac values. This method
		/// does not create a new cart. You must first create an Amazon.com
		/// shopping cart for the user. The cartId and hmac are returned after
		/// calling the CreateCall. Item objects returned from this method
		/// contain only Small Response Group data since that is all that is
		/// returned from Amazon.com.
		/// </summary>
		/// <returns>
		/// Amazon.com populates the following read-only properties
		/// after making the GetCart Call: PurchaseURL, SubTotal
		/// </returns>
		/// <exception cref="System.Exception">
		/// Thrown when CartId or HMAC is null, when no response is received
		/// or when Amazon.com returns an error for the request.
		/// </exception>
		public CartItem[] GetCart()
		{
			cartGet.SubscriptionId = subscriptionId;
			cartGet.AssociateTag = associateTag;

			if (cartId == null)
			{
				throw new Exception("Error - Cart Id is null.");
			}
			
			if (hmac == null)
			{
				throw new Exception("Error - HMAC is null.");
			}

			cartGetRequest.CartId = cartId;
			cartGetRequest.HMAC = hmac;

			cartGet.Request = new CartGetRequest[1] {cartGetRequest};

			try
			{
				cartGetResponse = amazonService.CartGet(cartGet);
			}
			catch (Exception e)
			{
				System.Console.WriteLine(e.ToString());
				cartGetResponse = null;
			}

			Cart[] cart = cartGetResponse == null ? null : cartGetResponse.Cart;

			if (cart == null)
			{
				throw new Exception("Server Error - no response received");
			}

			if (cart[0].Request.Errors != null)
			{
				throw new Exception(cart[0].Request.Errors[0].Message);
			}
			if (cart != null)
			{
				Cart cartTemp = cart[0];

				if (cartTemp != null)
				{
					// Refreshes both values from the server's current cart.
					purchaseURL = cartTemp.PurchaseURL;
					subTotal = cartTemp.SubTotal == null ? null : cartTemp.SubTotal.FormattedPrice;

					CartItems tempCartItems = cartTemp.CartItems;

					if (tempCartItems != null)
					{
						CartItem[] tempCartItem = tempCartItems.CartItem;

						if (tempCartItem != null)
						{
							return tempCartItem;
						}
					}
				}
			}

			purchaseURL = null;
			subTotal = null;
			return null;
		}
		/// <summary>
		/// This method requires valid cartId and hmac values. This method
		/// does not create a new cart. You must first create an Amazon.com
		/// shopping cart for the user and then use the addToCart method to add
		/// Items to the cart. The cartId and hmac are returned after calling
		/// the CreateCall. The entries of the first array are sent as the
		/// cart item ids, those of the second as their quantities.
		/// </summary>
		/// <returns>
		/// Amazon.com populates the following read-only properties after making the
		/// ModifyCall: PurchaseURL, SubTotal. You need to use the PurchaseUrl and get the
		/// cart items returned from this method in to see the cart.
		/// </returns>
		/// <exception cref="System.Exception">
		/// Thrown when CartId or HMAC is null, when the array lengths differ,
		/// when no response is received or when Amazon.com returns an error.
		/// </exception>
		public CartItem[] ModifyCart(string[] ASINArray, string[] quantityArray)
		{
			cartModify.SubscriptionId = subscriptionId;
			cartModify.AssociateTag = associateTag;

			if (cartId == null)
			{
				throw new Exception("Error - Cart Id is null.");
			}
			
			if (hmac == null)
			{
				throw new Exception("Error - HMAC is null.");
			}

			cartModifyRequest.CartId = cartId;
			cartModifyRequest.HMAC = hmac;
			
			// ASINArray sizes the item array, so a null ASINArray fails here, before the length
			// check runs.
			CartModifyRequestItem [] itemArray = new CartModifyRequestItem[ASINArray.Length];
			CartModifyRequestItem item;
			// Mismatched lengths throw before anything is sent. Empty arrays of equal length pass
			// and send a request with no items.
			if (ASINArray.Length != quantityArray.Length)
			{
				throw new Exception("Error - Lengths of parameter arrays don't match");
			}
			
			for(int i=0; i < ASINArray.Length; i++)
			{
				item = new CartModifyRequestItem();              
				
				item.Quantity = quantityArray[i];
				// Entries pair by index. Example: {"x","y"} with {"3","1"} sends item "x" with
				// quantity "3" and item "y" with quantity "1".
				item.CartItemId = ASINArray[i];

				itemArray[i] = item;
			}
			cartModifyRequest.Items = itemArray;

			cartModify.Request = new CartModifyRequest[1] {cartModifyRequest};

			try
			{
				cartModifyResponse = amazonService.CartModify(cartModify);
			}
			catch (Exception e)
			{
				System.Console.WriteLine(e.ToString());
				cartModifyResponse = null;
			}

			Cart[] cart = cartModifyResponse == null ? null : cartModifyResponse.Cart;

			if (cart == null)
			{
				throw new Exception("Server Error - no response received");
			}

			if (cart[0].Request.Errors != null)
			{
				throw new Exception(cart[0].Request.Errors[0].Message);
			}
			if (cart != null)
			{
				Cart cartTemp = cart[0];

				if (cartTemp != null)
				{
					// Both are cleared first, so a value missing from this response stays null
					// instead of keeping one from an earlier call. Like GetCart, this method
					// tolerates a null SubTotal.
					purchaseURL = null;
					subTotal = null;

					if (cartTemp.PurchaseURL != null)
					{
						purchaseURL = cartTemp.PurchaseURL;
					}
					if (cartTemp.SubTotal != null && cartTemp.SubTotal.FormattedPrice != null)
					{
						subTotal = cartTemp.SubTotal.FormattedPrice;
					}

					CartItems tempCartItems = cartTemp.CartItems;

					if (tempCartItems != null)
					{
						CartItem[] tempCartItem = tempCartItems.CartItem;

						if (tempCartItem != null)
						{
							return tempCartItem;
						}
					}
				}
			}

			purchaseURL = null;
			subTotal = null;
			return null;
		}
		/// <summary>
		/// This method completely clears the Amazon.com shopping cart and
		/// removes all the items in the cart.
		/// </summary>
		/// <returns>
		/// The cart items still returned by Amazon.com, or null. The
		/// PurchaseURL and SubTotal properties are reset.
		/// </returns>
		/// <exception cref="System.Exception">
		/// Thrown when CartId or HMAC is null, when no response is received
		/// or when Amazon.com returns an error for the request.
		/// </exception>
		public CartItem[] ClearCart()
		{
			cartClear.SubscriptionId = subscriptionId;
			cartClear.AssociateTag = associateTag;

			if (cartId == null)
			{
				throw new Exception("Error - Cart Id is null.");
			}
			
			if (hmac == null)
			{
				throw new Exception("Error - HMAC is null.");
			}

			cartClearRequest.CartId = cartId;
			cartClearRequest.HMAC = hmac;

			cartClear.Request = new CartClearRequest[1] {cartClearRequest};

			try
			{
				cartClearResponse = amazonService.CartClear(cartClear);
			}
			catch (Exception e)
			{
				System.Console.WriteLine(e.ToString());
				cartClearResponse = null;
			}

			Cart[] cart = cartClearResponse == null ? null : cartClearResponse.Cart;

			if (cart == null)
			{
				throw new Exception("Server Error - no response received");
			}

			if (cart[0].Request.Errors != null)
			{
				throw new Exception(cart[0].Request.Errors[0].Message);
			}
			if (cart != null)
			{
				Cart cartTemp = cart[0];

				if (cartTemp != null)
				{
					// PurchaseURL and SubTotal are reset whether or not items come back.
					purchaseURL = null;
					subTotal = null;
					
					CartItems tempCartItems = cartTemp.CartItems;

					if (tempCartItems != null)
					{
						CartItem[] tempCartItem = tempCartItems.CartItem;

						if (tempCartItem != null)
						{
							return tempCartItem;
						}
					}
				}
			}

			purchaseURL = null;
			subTotal = null;
			return null;
		}
	}
}
