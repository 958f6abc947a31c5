/*
 * Looks up a browse node through the JP web service and turns its chain of ancestors into a table
 * ordered from the root down to the requested node. GetNodePath fills the shared lookup and
 * request fields with the subscription and associate values from the base class. It then reads a
 * cached response or calls the service, checks either one for errors the same way, and walks the
 * ancestors upward.
 */
using System;
using System.Web;
using System.Web.Caching;
using System.Data;

namespace Talroren.AmazonECSNet.JP
{
	public sealed class NodePathRequest: Request
	{						
		/// <summary>
		/// Instance state: each call overwrites the last response, and the two request objects
		/// below are reused and refilled on every call.
		/// </summary>
		WebServices.BrowseNodeLookupResponse browseNodeLookupResponse;
		WebServices.BrowseNodeLookup browseNodeLookup = new Talroren.AmazonECSNet.JP.WebServices.BrowseNodeLookup();
		WebServices.BrowseNodeLookupRequest browseNodeLookupRequest = new Talroren.AmazonECSNet.JP.WebServices.BrowseNodeLookupRequest();

		public NodePathRequest()
		{
		}
		
		/// <summary>
		/// This operation returns the higherarchical path (tree structure) from the root branch to the requested node.
		/// </summary>
		/// <param name="nodeId">Amazon unique Id for the node.</param>      
		/// <param name="useCache">Enabling caching of the node lookup response.</param>
		public DataTable GetNodePath(string nodeId, bool useCache)
		{
			browseNodeLookup.SubscriptionId = subscriptionId;
			browseNodeLookup.AssociateTag = associateTag;

			// One node id per request, so only the first entry of each response array is read
			// below.
			browseNodeLookupRequest.BrowseNodeId = new string[]{nodeId};
			browseNodeLookupRequest.ResponseGroup = new string[]{"BrowseNodeInfo"};

			browseNodeLookup.Request = new Talroren.AmazonECSNet.JP.WebServices.BrowseNodeLookupRequest[] {browseNodeLookupRequest};

			if (useCache)
			{
				// Cached for 24 hours from the fetch under a key holding the locale and the node id;
				// a call that throws or answers with an error caches nothing.
				string cacheKey = "JP_node_path_"+nodeId;
				object cached = HttpContext.Current.Cache[cacheKey];
				if (cached == null)
				{
					try
					{
						browseNodeLookupResponse = amazonService.BrowseNodeLookup(browseNodeLookup);
						// Only the first entry's error list decides whether the response is
						// cached.
						if (browseNodeLookupResponse.BrowseNodes != null && browseNodeLookupResponse.BrowseNodes[0].Request.Errors == null)
							HttpContext.Current.Cache.Insert(cacheKey, browseNodeLookupResponse, null, System.DateTime.Now.AddHours(24), System.TimeSpan.Zero);
					}
					catch (Exception ex)
					{
						// The new exception carries the original's full ToString text, stack trace
						// included, as its message and keeps no inner exception.
						throw new Exception(ex.ToString());
					}
				}
				else
				{
					browseNodeLookupResponse = (Talroren.AmazonECSNet.JP.WebServices.BrowseNodeLookupResponse)cached;
				}
			}
			else
			{
				try
				{
					browseNodeLookupResponse = amazonService.BrowseNodeLookup(browseNodeLookup);
				}
				catch (Exception ex)
				{
					throw new Exception(ex.ToString()); 
				}
			}

			// Cached and fresh responses pass the same checks.
			WebServices.BrowseNodes[] resBrowseNodes = browseNodeLookupResponse.BrowseNodes;			
			if (resBrowseNodes == null)
			{
				throw new Exception("Server Error - no response received");
			}
			// Only the first error's message is surfaced.
			if ( resBrowseNodes[0].Request.Errors != null )	
			{
				throw new Exception(resBrowseNodes[0].Request.Errors[0].Message);
			}		
			if (resBrowseNodes != null)
			{
				WebServices.BrowseNodes browseNodes = resBrowseNodes[0];
				if (browseNodes != null)
				{
					WebServices.BrowseNode[] nodes = browseNodes.BrowseNode;
					if (nodes != null && nodes[0] != null)
					{
						// The direct parents of the requested node; a node without ancestors ends
						// up returning null below.
						WebServices.BrowseNode[] topAncestors = nodes[0].Ancestors;
						if (topAncestors != null)
						{
							DataTable pathTable = new DataTable();
							pathTable.Columns.Add(new DataColumn("NodeName", typeof(string)));
							pathTable.Columns.Add(new DataColumn("NodeId", typeof(string)));
							
							// Walks upward from the first parent. Inserting each row at index 0
							// puts the root first: for node C under B under root A, B gives [B], A
							// gives [A,B], and adding C below gives [A,B,C].
							WebServices.BrowseNode currNode = topAncestors[0];
							bool done = false;
							while (!done)
							{
								DataRow row = pathTable.NewRow();
								// A missing name or id leaves that cell as DBNull.
								if (currNode.Name != null)
								{
									row["NodeName"] = currNode.Name;
								}
								if (currNode.BrowseNodeId != null)
								{
									row["NodeId"] = currNode.BrowseNodeId;
								}
								pathTable.Rows.InsertAt(row, 0);

								// Only the first ancestor is followed at each step, and the walk
								// stops at a node with no ancestors.
								if (currNode.Ancestors != null)
								{
									currNode = currNode.Ancestors[0];					
								}
								else
								{
									done = true;
								}
							}
							DataRow nodeRow = pathTable.NewRow();
							if (nodes[0].Name != null)
							{
								nodeRow["NodeName"] = nodes[0].Name;
							}
							if (nodes[0].BrowseNodeId != null)
							{
								nodeRow["NodeId"] = nodes[0].BrowseNodeId;
							}
							// The requested node itself goes last, below all its ancestors.
							pathTable.Rows.Add(nodeRow);							
							return pathTable; 
						}
					}
				}
			}
			return null;
		}
	}
}
