// Stand-in for the ECS SOAP service (document/literal), which is gone: answers CartCreate,
// CartAdd, CartGet, CartModify, CartClear, BrowseNodeLookup, SimilarityLookup and ItemLookup on
// 127.0.0.1 and the port given, from catalog.xml beside it. Carts live in memory. Errors come back
// in the reply's Request element, as the service sends them, not as SOAP faults.
using System;
using System.Collections.Generic;
using System.Globalization;
using System.Linq;
using System.Net;
using System.Security.Cryptography;
using System.Text;
using System.Threading;
using System.Xml.Linq;

namespace EcsServer
{
	public class Server
	{
		static readonly XNamespace Soap = "http://schemas.xmlsoap.org/soap/envelope/";
		static readonly XNamespace Ns = "http://webservices.amazon.com/AWSECommerceService/2005-10-05";

		class Line { public string CartItemId, ASIN; public int Quantity; }
		class Cart { public string Id, Hmac; public List<Line> Lines = new List<Line>(); }

		readonly Dictionary<string, XElement> items = new Dictionary<string, XElement>();
		readonly Dictionary<string, XElement> nodes = new Dictionary<string, XElement>();
		readonly Dictionary<string, Cart> carts = new Dictionary<string, Cart>();
		readonly HMACSHA1 signer = new HMACSHA1(Guid.NewGuid().ToByteArray());
		readonly HttpListener listener = new HttpListener();
		int nextCart = 1000, nextLine = 1;

		public static void Main(string[] args)
		{
			int port = args.Length > 0 ? int.Parse(args[0]) : 8091;
			new Server(System.IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "catalog.xml")).Start(port);
			Console.WriteLine("ECS stand-in on http://127.0.0.1:{0}/onca/soap?Service=AWSECommerceService", port);
			Thread.Sleep(Timeout.Infinite);
		}

		public Server(string catalogFile)
		{
			XElement catalog = XElement.Load(catalogFile);
			foreach (XElement i in catalog.Elements("item")) items[(string)i.Attribute("asin")] = i;
			foreach (XElement n in catalog.Elements("node")) nodes[(string)n.Attribute("id")] = n;
		}

		public void Start(int port)
		{
			listener.Prefixes.Add("http://127.0.0.1:" + port + "/");
			listener.Start();
			new Thread(Serve) { IsBackground = true }.Start();
		}

		public void Stop()
		{
			listener.Close();
		}

		void Serve()
		{
			while (listener.IsListening)
			{
				HttpListenerContext ctx;
				try { ctx = listener.GetContext(); } catch (Exception) { return; }
				XElement reply;
				try
				{
					XElement op = XElement.Load(ctx.Request.InputStream).Element(Soap + "Body").Elements().First();
					lock (carts) reply = Answer(op, ctx.Request.Url);
					ctx.Response.StatusCode = 200;
				}
				catch (Exception e)
				{
					reply = new XElement(Soap + "Fault", new XElement("faultcode", "soap:Server"), new XElement("faultstring", e.Message));
					ctx.Response.StatusCode = 500;
				}
				byte[] bytes = Encoding.UTF8.GetBytes("<?xml version=\"1.0\" encoding=\"utf-8\"?>" +
					new XElement(Soap + "Envelope", new XAttribute(XNamespace.Xmlns + "soap", Soap), new XElement(Soap + "Body", reply)).ToString(SaveOptions.DisableFormatting));
				ctx.Response.ContentType = "text/xml; charset=utf-8";
				ctx.Response.ContentLength64 = bytes.Length;
				ctx.Response.OutputStream.Write(bytes, 0, bytes.Length);
				ctx.Response.Close();
			}
		}

		static XElement E(string name, params object[] content)
		{
			return new XElement(Ns + name, content);
		}

		static IEnumerable<string> Values(XElement parent, string name)
		{
			return parent.Elements().Where(e => e.Name.LocalName == name).Select(e => e.Value);
		}

		static XElement Child(XElement parent, string name)
		{
			return parent.Elements().FirstOrDefault(e => e.Name.LocalName == name);
		}

		static XElement Valid()
		{
			return E("Request", E("IsValid", "True"));
		}

		static XElement Error(string code, string message)
		{
			return E("Request", E("IsValid", "False"), E("Errors", E("Error", E("Code", code), E("Message", message))));
		}

		static string Money(decimal amount)
		{
			return amount.ToString("C", CultureInfo.GetCultureInfo("en-US"));
		}

		XElement Item(XElement i)
		{
			return E("Item", E("ASIN", (string)i.Attribute("asin")),
				E("ItemAttributes", E("Title", (string)i.Attribute("title")), E("ListPrice", E("FormattedPrice", Money(Price(i))))));
		}

		static decimal Price(XElement i)
		{
			return decimal.Parse((string)i.Attribute("price"), CultureInfo.InvariantCulture);
		}

		string Sign(string cartId)
		{
			return Convert.ToBase64String(signer.ComputeHash(Encoding.UTF8.GetBytes(cartId)));
		}

		/// <summary>
		/// This stub reads neither an access key id nor ResponseGroup, so it answers any request
		/// and always sends the same few fields, unlike the real service, which requires an access
		/// key id and shapes each reply by the requested ResponseGroup.
		/// </summary>
		XElement Answer(XElement op, Uri url)
		{
			XElement request = Child(op, "Request");
			switch (op.Name.LocalName)
			{
				case "CartCreate":
				case "CartAdd":
				case "CartGet":
				case "CartModify":
				case "CartClear":
					return E(op.Name.LocalName + "Response", CartReply(op.Name.LocalName, request, url));
				case "BrowseNodeLookup":
					return E("BrowseNodeLookupResponse", Values(request, "BrowseNodeId").Select(id => nodes.ContainsKey(id)
						? E("BrowseNodes", Valid(), Node(nodes[id], true, true))
						: E("BrowseNodes", Error("AWS.InvalidParameterValue", id + " is not a valid value for BrowseNodeId."))));
				case "SimilarityLookup":
				case "ItemLookup":
					return E(op.Name.LocalName + "Response", Values(request, "ItemId").Select(asin => !items.ContainsKey(asin)
						? E("Items", Error("AWS.InvalidParameterValue", asin + " is not a valid value for ItemId."))
						: op.Name.LocalName == "ItemLookup"
							? E("Items", Valid(), Item(items[asin]))
							: E("Items", Valid(), ((string)items[asin].Attribute("similar")).Split(new[] { ' ' }, StringSplitOptions.RemoveEmptyEntries).Select(s => Item(items[s])))));
				default:
					throw new InvalidOperationException("Unknown operation " + op.Name.LocalName);
			}
		}

		// A node with its name and id, its children, and its ancestors nested upward to the root.
		XElement Node(XElement n, bool children, bool ancestors)
		{
			XElement node = E("BrowseNode", E("BrowseNodeId", (string)n.Attribute("id")), E("Name", (string)n.Attribute("name")));
			string id = (string)n.Attribute("id"), parent = (string)n.Attribute("parent");
			if (children)
				node.Add(E("Children", nodes.Values.Where(c => (string)c.Attribute("parent") == id).Select(c => Node(c, false, false))));
			if (ancestors && parent != null)
				node.Add(E("Ancestors", Node(nodes[parent], false, true)));
			return node;
		}

		XElement CartReply(string op, XElement request, Uri url)
		{
			Cart cart;
			List<string[]> adds = Child(request, "Items") == null ? new List<string[]>() : Child(request, "Items").Elements()
				.Select(i => new[] { Values(i, "ASIN").FirstOrDefault(), Values(i, "CartItemId").FirstOrDefault(), Values(i, "Quantity").FirstOrDefault() }).ToList();
			if (op == "CartCreate")
			{
				string id = (nextCart++).ToString(CultureInfo.InvariantCulture);
				cart = new Cart { Id = id, Hmac = Sign(id) };
			}
			else
			{
				string id = Values(request, "CartId").FirstOrDefault(), hmac = Values(request, "HMAC").FirstOrDefault();
				if (id == null || !carts.TryGetValue(id, out cart) || cart.Hmac != hmac)
					return E("Cart", Error("AWS.ECommerceService.CartInfoMismatch", "Your request contains an invalid AssociateTag, CartId and HMAC combination."));
			}
			int quantity;
			foreach (string[] a in adds)
			{
				if (!int.TryParse(a[2], out quantity) || quantity < 0)
					return E("Cart", Error("AWS.InvalidParameterValue", a[2] + " is not a valid value for Quantity."));
				if (op == "CartModify")
				{
					Line line = cart.Lines.FirstOrDefault(l => l.CartItemId == a[1]);
					if (line == null)
						return E("Cart", Error("AWS.InvalidParameterValue", a[1] + " is not a valid value for CartItemId."));
				}
				else if (a[0] == null || !items.ContainsKey(a[0]))
					return E("Cart", Error("AWS.InvalidParameterValue", a[0] + " is not a valid value for ASIN."));
			}
			foreach (string[] a in adds)
			{
				quantity = int.Parse(a[2], CultureInfo.InvariantCulture);
				Line line = op == "CartModify" ? cart.Lines.First(l => l.CartItemId == a[1]) : cart.Lines.FirstOrDefault(l => l.ASIN == a[0]);
				if (op == "CartModify")
					line.Quantity = quantity;
				else if (line != null)
					line.Quantity += quantity;
				else
					cart.Lines.Add(new Line { CartItemId = "U" + (nextLine++), ASIN = a[0], Quantity = quantity });
			}
			if (op == "CartClear")
				cart.Lines.Clear();
			cart.Lines.RemoveAll(l => l.Quantity == 0);
			carts[cart.Id] = cart;

			XElement reply = E("Cart", Valid(), E("CartId", cart.Id), E("HMAC", cart.Hmac));
			if (cart.Lines.Count > 0)
				reply.Add(E("PurchaseURL", url.GetLeftPart(UriPartial.Authority) + "/gp/cart/aws-merge.html?cart-id=" + cart.Id + "&hmac=" + Uri.EscapeDataString(cart.Hmac)),
					E("SubTotal", E("FormattedPrice", Money(cart.Lines.Sum(l => l.Quantity * Price(items[l.ASIN]))))),
					E("CartItems", cart.Lines.Select(l => E("CartItem", E("CartItemId", l.CartItemId), E("ASIN", l.ASIN),
						E("Quantity", l.Quantity), E("Title", (string)items[l.ASIN].Attribute("title"))))));
			return reply;
		}
	}
}
