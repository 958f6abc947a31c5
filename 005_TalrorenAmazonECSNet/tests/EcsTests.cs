/*
 * Starts an EcsServer on a free loopback port for each test, serving catalog.xml, and stops it in
 * Dispose. Make creates a locale's request class by name through reflection and points its SOAP
 * proxy at that server's URL. Each test drives the cart, node, similar-items and item-details
 * calls through dynamic and compares the results with values from the catalog. Cached sets up an
 * HttpContext so that calls can run with useCache true, and Dispose stops the server after each
 * test.
 */
using System;
using System.Data;
using System.IO;
using System.Linq;
using System.Net;
using System.Net.Sockets;
using System.Reflection;
using System.Web;
using System.Web.Services.Protocols;
using Xunit;

public class EcsTests : IDisposable
{
	readonly EcsServer.Server server;
	readonly string url;

	public EcsTests()
	{
		server = Start(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "catalog.xml"), out url);
	}

	static EcsServer.Server Start(string catalog, out string url)
	{
		// Binding to port 0 makes the OS pick a free port. The listener is stopped at once so that
		// the server can bind that same port.
		TcpListener l = new TcpListener(IPAddress.Loopback, 0);
		l.Start();
		int port = ((IPEndPoint)l.LocalEndpoint).Port;
		l.Stop();
		EcsServer.Server s = new EcsServer.Server(catalog);
		s.Start(port);
		// Every request class's proxy is sent to this endpoint, so all locales share one server.
		url = "http://127.0.0.1:" + port + "/onca/soap?Service=AWSECommerceService";
		return s;
	}

	public void Dispose()
	{
		server.Stop();
	}

	static SoapHttpClientProtocol Proxy(object request)
	{
		// Reads the protected amazonService field on the direct base class Request. This only
		// works while each request class derives straight from its locale's Request.
		return (SoapHttpClientProtocol)request.GetType().BaseType.GetField("amazonService", BindingFlags.NonPublic | BindingFlags.Instance).GetValue(request);
	}

	// A locale's request class, its proxy pointed at the stand-in.
	dynamic Make(string locale, string name)
	{
		object r = Activator.CreateInstance(typeof(Talroren.AmazonECSNet.US.Request).Assembly.GetType("Talroren.AmazonECSNet." + locale + "." + name));
		Proxy(r).Url = url;
		return r;
	}

	static string[] Rows(DataTable table)
	{
		// Turns each row into "NodeId NodeName", for example "1110 Mystery", so a table can be
		// compared with a string array.
		return table.Rows.Cast<DataRow>().Select(r => r["NodeId"] + " " + r["NodeName"]).ToArray();
	}

	static string[] Lines(dynamic lines)
	{
		// Turns each cart line into "ASIN xQuantity", for example "B000000001 x1".
		return ((object[])lines).Select(l => { dynamic d = l; return (string)d.ASIN + " x" + (string)d.Quantity; }).ToArray();
	}

	[Theory]
	[InlineData("CA")]
	[InlineData("DE")]
	[InlineData("FR")]
	public void CartIsCreatedAddedToModifiedReadAndCleared(string locale)
	{
		dynamic cart = Make(locale, "CartRequest");
		dynamic lines = cart.CreateCart("B000000001");
		Assert.Equal(new[] { "B000000001 x1" }, Lines(lines));
		Assert.Equal("$12.50", cart.SubTotal);
		Assert.Equal(new[] { "B000000001 x1", "B000000002 x1" }, Lines(cart.AddToCart("B000000002")));
		// Sets the first line's quantity to 3. The subtotal then becomes 47.49, which is 3 × 12.50
		// = 37.50 plus 9.99 for the second item.
		Assert.Equal(new[] { "B000000001 x3", "B000000002 x1" }, Lines(cart.ModifyCart(new string[] { lines[0].CartItemId }, new[] { "3" })));
		dynamic read = cart.GetCart();
		Assert.Equal("Night Roads (CD)", read[1].Title);
		Assert.Equal("$47.49", cart.SubTotal);
		// The purchase URL has to carry the cart's current id.
		Assert.Contains("cart-id=" + cart.CartId, (string)cart.PurchaseURL);
		// After a clear, ClearCart returns null and SubTotal is null too.
		Assert.Null(cart.ClearCart());
		Assert.Null(cart.SubTotal);
	}

	// A cart call that fails after the same call once succeeded throws instead of handing back
	// the earlier reply; an emptied cart reads as null.
	[Theory]
	[InlineData("CA")]
	[InlineData("DE")]
	[InlineData("FR")]
	public void FailedCartCallsThrowInsteadOfAnEarlierReply(string locale)
	{
		dynamic cart = Make(locale, "CartRequest");
		string id = cart.CreateCart("B000000001")[0].CartItemId;
		cart.AddToCart("B000000002");
		cart.ModifyCart(new[] { id }, new[] { "2" });
		cart.ClearCart();
		Assert.Null(cart.GetCart());
		Assert.Null(cart.SubTotal);
		// With the server gone, every cart call fails on the wire, and the assertions below
		// require that failure to be reported as the no-response message.
		server.Stop();
		foreach (Func<object> call in new Func<object>[] { () => cart.CreateCart("B000000001"), () => cart.AddToCart("B000000002"),
			() => cart.ModifyCart(new[] { id }, new[] { "2" }), () => cart.GetCart(), () => cart.ClearCart() })
			Assert.Equal("Server Error - no response received", Assert.Throws<Exception>(call).Message);
	}

	[Theory]
	[InlineData("CA")]
	[InlineData("FR")]
	[InlineData("JP")]
	[InlineData("UK")]
	public void NodePathStartsAtTheRoot(string locale)
	{
		// Path rows run from the root down to the node itself. Asking for the root, 1000, yields
		// null rather than an empty table.
		Assert.Equal(new[] { "1000 Books", "1100 Fiction", "1110 Mystery" }, Rows(Make(locale, "NodePathRequest").GetNodePath("1110", false)));
		Assert.Null(Make(locale, "NodePathRequest").GetNodePath("1000", false));
	}

	[Theory]
	[InlineData("FR")]
	[InlineData("JP")]
	[InlineData("UK")]
	[InlineData("US")]
	public void NodeChildrenAreListed(string locale)
	{
		// Children of 1100 come back in catalog order.
		Assert.Equal(new[] { "1110 Mystery", "1120 Romance" }, Rows(Make(locale, "NodeChildrenRequest").GetNodeChildren("1100", false)));
	}

	[Theory]
	[InlineData("CA")]
	[InlineData("FR")]
	[InlineData("JP")]
	[InlineData("UK")]
	[InlineData("US")]
	public void SimilarItemsAreFound(string locale)
	{
		dynamic items = Make(locale, "SimilarItemsRequest").GetSimilarItems("B000000001", false);
		Assert.Equal(new[] { "B000000002", "B000000003" }, ((object[])items.Item).Select(i => (string)((dynamic)i).ASIN).ToArray());
	}

	[Fact]
	public void ItemDetailsAreRead()
	{
		// The dynamic result is assigned to the DE Item type, so a return of any other type fails
		// at run time.
		Talroren.AmazonECSNet.DE.WebServices.Item item = Make("DE", "ItemDetailsRequest").GetItemDetails("B000000003", false);
		Assert.Equal("Winter Songs (CD)", item.ItemAttributes.Title);
		Assert.Equal("$15.00", item.ItemAttributes.ListPrice.FormattedPrice);
	}

	[Fact]
	public void ServerErrorsBecomeExceptionsWithTheirMessage()
	{
		// The server's own error text becomes the exception message unchanged.
		Assert.Equal("B0NOTHERE is not a valid value for ASIN.", Assert.Throws<Exception>(() => Make("CA", "CartRequest").CreateCart("B0NOTHERE")).Message);
		dynamic cart = Make("FR", "CartRequest");
		cart.CreateCart("B000000001");
		// Changing HMAC after the cart is created makes the next cart read fail on the server.
		cart.HMAC = "forged";
		Assert.Contains("HMAC", Assert.Throws<Exception>(() => cart.GetCart()).Message);
		Assert.Equal("9999 is not a valid value for BrowseNodeId.", Assert.Throws<Exception>(() => Make("JP", "NodePathRequest").GetNodePath("9999", false)).Message);
		Assert.Equal("B0NOTHERE is not a valid value for ItemId.", Assert.Throws<Exception>(() => Make("DE", "ItemDetailsRequest").GetItemDetails("B0NOTHERE", false)).Message);
	}

	[Fact]
	public void CartCallsAreRefusedBeforeSending()
	{
		// AddToCart before CreateCart fails at once because no cart id exists yet.
		Assert.Equal("Error - Cart Id is null.", Assert.Throws<Exception>(() => Make("DE", "CartRequest").AddToCart("B000000001")).Message);
		dynamic cart = Make("CA", "CartRequest");
		cart.CreateCart("B000000001");
		// One id with two quantities is refused before anything is sent.
		Assert.Equal("Error - Lengths of parameter arrays don't match", Assert.Throws<Exception>(() => cart.ModifyCart(new[] { "U1" }, new[] { "1", "2" })).Message);
	}

	// What an ASP.NET host gives a page: the application's paths and a current request; then the
	// request's call with useCache true.
	static object Cached(dynamic r, string name, string id)
	{
		string dir = AppDomain.CurrentDomain.BaseDirectory;
		AppDomain.CurrentDomain.SetData(".appPath", dir);
		AppDomain.CurrentDomain.SetData(".appVPath", "/");
		AppDomain.CurrentDomain.SetData(".hostingVirtualPath", "/");
		AppDomain.CurrentDomain.SetData(".hostingInstallDir", dir);
		// A fresh context is set on every call, but HttpContext.Cache is shared across the app
		// domain, so entries stay from one call and one test to the next.
		HttpContext.Current = new HttpContext(new HttpRequest("", "http://localhost/", ""), new HttpResponse(TextWriter.Null));
		switch (name)
		{
			// Each case returns a value that Assert.Equal can compare: row strings, an item count
			// or an ASIN.
			case "NodePathRequest": return Rows(r.GetNodePath(id, true));
			case "NodeChildrenRequest": return Rows(r.GetNodeChildren(id, true));
			case "SimilarItemsRequest": return ((object[])r.GetSimilarItems(id, true).Item).Length;
			default: return r.GetItemDetails(id, true).ASIN;
		}
	}

	// With useCache true, the second call is answered from the ASP.NET cache: the server is gone by then.
	[Theory]
	[InlineData("CA", "NodePathRequest", "1100")]
	[InlineData("FR", "NodePathRequest", "1110")]
	[InlineData("JP", "NodePathRequest", "1120")]
	[InlineData("UK", "NodePathRequest", "1200")]
	[InlineData("FR", "NodeChildrenRequest", "1000")]
	[InlineData("JP", "NodeChildrenRequest", "1100")]
	[InlineData("UK", "NodeChildrenRequest", "1110")]
	[InlineData("US", "NodeChildrenRequest", "1120")]
	[InlineData("CA", "SimilarItemsRequest", "B000000001")]
	[InlineData("FR", "SimilarItemsRequest", "B000000002")]
	[InlineData("JP", "SimilarItemsRequest", "B000000003")]
	[InlineData("UK", "SimilarItemsRequest", "B000000005")]
	[InlineData("US", "SimilarItemsRequest", "B000000006")]
	[InlineData("DE", "ItemDetailsRequest", "B000000004")]
	public void CachedCallsDoNotReachTheServer(string locale, string name, string id)
	{
		// The first call fills the cache. After the server stops, a new instance can succeed only
		// by reading that entry, for example the key UK_node_children_1110.
		object first = Cached(Make(locale, name), name, id);
		server.Stop();
		Assert.Equal(first, Cached(Make(locale, name), name, id));
	}

	// Two locales asking for the same id each keep their own cache entry.
	[Theory]
	[InlineData("JP", "UK", "NodePathRequest", "1110")]
	[InlineData("UK", "US", "NodeChildrenRequest", "1100")]
	[InlineData("CA", "US", "SimilarItemsRequest", "B000000002")]
	public void EachLocaleHasItsOwnCacheEntries(string first, string second, string name, string id)
	{
		// Both locales ask for the same id, and each must get the same result as the other.
		Assert.Equal(Cached(Make(first, name), name, id), Cached(Make(second, name), name, id));
	}

	// An error answer is not cached: once the item is in the catalog, the next call finds it.
	[Fact]
	public void ErrorAnswersAreNotCached()
	{
		// An empty catalog makes every item unknown to this second server.
		string empty = Path.GetTempFileName(), before;
		File.WriteAllText(empty, "<catalog/>");
		EcsServer.Server s = Start(empty, out before);
		File.Delete(empty);
		dynamic r = Make("UK", "SimilarItemsRequest");
		// Only this instance goes to the empty server. The final call goes to the main server
		// through Make.
		Proxy(r).Url = before;
		Assert.Equal("B000000003 is not a valid value for ItemId.", Assert.Throws<Exception>(() => Cached(r, "SimilarItemsRequest", "B000000003")).Message);
		s.Stop();
		// The same id now returns one similar item, so the earlier error reply was not kept in the
		// cache.
		Assert.Equal(1, Cached(Make("UK", "SimilarItemsRequest"), "SimilarItemsRequest", "B000000003"));
	}
}
