/*
 * Fetches the child categories of an Amazon browse node and returns them as a DataTable with
 * NodeName and NodeId columns. Each call overwrites the lookup and request fields with the given
 * node id and the BrowseNodeInfo response group. It then calls the inherited service, or takes a
 * response from the ASP.NET cache. A missing or error-bearing response becomes an exception, and a
 * node without children yields null.
 */
using System;
using System.Web;
using System.Data;
using Talroren.AmazonECSNet.FR.WebServices;

namespace Talroren.AmazonECSNet.FR
{
	public sealed class NodeChildrenRequest : Request 
	{
		private BrowseNodeLookupResponse browseNodeLookupResponse;
		private BrowseNodeLookup browseNodeLookup = new BrowseNodeLookup();
		private BrowseNodeLookupRequest browseNodeLookupRequest = new BrowseNodeLookupRequest();
		public NodeChildrenRequest() {}
		public DataTable GetNodeChildren(String nodeId, Boolean useCache) 
		{
			// create request
			browseNodeLookup.SubscriptionId = this.subscriptionId;
			browseNodeLookup.AssociateTag = this.associateTag;
			browseNodeLookupRequest.BrowseNodeId = new String[]{ nodeId };
			browseNodeLookupRequest.ResponseGroup = new String[]{ "BrowseNodeInfo" };
			browseNodeLookup.Request = new BrowseNodeLookupRequest[]{ browseNodeLookupRequest };

			// Caching needs HttpContext.Current, so useCache only works during a web request.
			if (useCache) 
			{
				String cacheKey = "FR_node_children_" + nodeId;
				object cached = HttpContext.Current.Cache[cacheKey];
				if (cached == null) 
				{
					try 
					{
						browseNodeLookupResponse = amazonService.BrowseNodeLookup(browseNodeLookup);
						// Only responses with nodes and no errors are cached, for 24 hours from
						// now without sliding expiry, so a failed lookup is retried on the next
						// call.
						if (browseNodeLookupResponse.BrowseNodes != null && browseNodeLookupResponse.BrowseNodes[0].Request.Errors == null)
							HttpContext.Current.Cache.Insert(cacheKey,browseNodeLookupResponse,null,DateTime.Now.AddHours(24),TimeSpan.Zero);
					} 
					catch (Exception e) 
					{
						// The new message carries the original exception's full text, including
						// its type and stack trace.
						throw new Exception(e.ToString());
					}
				} 
				else 
				{
					browseNodeLookupResponse = (BrowseNodeLookupResponse)cached;
				}
			} 
			else 
			{
				try 
				{
					browseNodeLookupResponse = amazonService.BrowseNodeLookup(browseNodeLookup);
				} 
				catch (Exception e) 
				{
					throw new Exception(e.ToString());
				}
			}
			
			BrowseNodes[] browseNodesArray = browseNodeLookupResponse.BrowseNodes;
			if (browseNodesArray == null) 
			{
				throw new Exception("Server Error - no response received");
			} 
			else if (browseNodesArray[0].Request.Errors != null) 
			{
				// Only the first error's message is reported.
				throw new Exception(browseNodesArray[0].Request.Errors[0].Message);
			} 
			else 
			{
				if (browseNodesArray != null) 
				{
				BrowseNodes browseNodes = browseNodesArray[0];
				if (browseNodes != null) 
				{
					
					BrowseNode[] browseNodeArray = browseNodes.BrowseNode;
					if (browseNodeArray != null && browseNodeArray[0] != null) 
					{
						
						BrowseNode[] childrenArray = browseNodeArray[0].Children;
						if (childrenArray != null) 
						{
							DataTable dataTable = new DataTable();
							dataTable.Columns.Add(new DataColumn("NodeName",typeof(String)));
							dataTable.Columns.Add(new DataColumn("NodeId",typeof(String)));
							foreach (BrowseNode node in childrenArray) 
							{
								if (node != null) 
								{
									DataRow dataRow = dataTable.NewRow();
									// A null name or id leaves that cell as DBNull while still
									// adding the row.
									if (node.Name != null)
										dataRow["NodeName"] = node.Name;
									if (node.BrowseNodeId != null)
										dataRow["NodeId"] = node.BrowseNodeId;
									dataTable.Rows.Add(dataRow);
								}
							}
							return dataTable;
						}
					}
				}
				}
			}
			// Reached when the response has no first node or that node has no children.
			return null;
		}
	}
}
