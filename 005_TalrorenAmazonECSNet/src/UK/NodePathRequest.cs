/*
 * Fetches one browse node from the web service and returns the path from its topmost ancestor down
 * to the node as a DataTable with NodeName and NodeId columns. GetNodePath refills the lookup
 * objects held in fields and gets a response, either from the service or, with caching on, from
 * the ASP.NET cache under a key prefixed with UK. It then rejects error responses and builds rows
 * by following first ancestors upward. The last response stays in a field of the instance, and the
 * caching path relies on HttpContext.Current.
 */
using System;
using System.Web;
using System.Web.Caching;
using System.Data;
using Talroren.AmazonECSNet.UK.WebServices;

namespace Talroren.AmazonECSNet.UK
{
    // Class      : NodePathRequest
	// Description: Allows the node path request (all ancestors)

    public sealed class NodePathRequest: Request 
    {
        #region Private Members
    
        /// <summary>
        /// Set on every call from the service or the cache, so it always reflects the most recent
        /// GetNodePath call.
        /// </summary>
        private BrowseNodeLookupResponse browseNodeLookupResponse;
        /// <summary>
        /// These objects live as long as the instance; every call overwrites their credentials,
        /// node id, response group and request array.
        /// </summary>
        private BrowseNodeLookup browseNodeLookup = new BrowseNodeLookup();
        private BrowseNodeLookupRequest browseNodeLookupRequest = new BrowseNodeLookupRequest();
        
        #endregion

        #region Constructors
	
		// Name:		NodePathRequest	
        // Description: Constructor to initialise a node path request

        public NodePathRequest()
        {
        }

        #endregion

        #region Public Methods

        // Name:		GetNodePath	
	    // Description: Returns a node path

        public DataTable GetNodePath (string nodeId, bool useCache)
        {    
            //Assign request
            browseNodeLookup.SubscriptionId = subscriptionId;
            // subscriptionId, associateTag and amazonService are inherited from Request, since
            // this class does not declare them.
            browseNodeLookup.AssociateTag = associateTag;

            //Assign parameters
            browseNodeLookupRequest.BrowseNodeId = new string[] {nodeId};
                
            //Response group
            browseNodeLookupRequest.ResponseGroup = new string[] {"BrowseNodeInfo"};
            // A single request is wrapped in the array, which is why the code below reads only
            // BrowseNodes[0].
            browseNodeLookup.Request = new BrowseNodeLookupRequest [] {browseNodeLookupRequest};

            //If we should use a cache then create a key and see if our response is cached
            if (useCache)
            {
                // The key holds the locale and the node id. The raw response is cached, not the table, so
                // the table is rebuilt on every cache hit.
                string key = "UK_node_path_" + nodeId;
                
                //If the object is not cached create it, otherwise retrieve it
                object cached = HttpContext.Current.Cache[key];
                // On a miss the service is called; on a hit the stored response is used with no
                // service call.
                if (cached == null)
                {                
                    // A response is cached only when it has nodes and its first result has no
                    // errors, so failed lookups are retried on later calls. The zero sliding
                    // expiration means the entry expires 24 hours after insertion regardless of
                    // reads.
                    try
                    {
                        //Call the Web Service operation.
                        browseNodeLookupResponse = amazonService.BrowseNodeLookup(browseNodeLookup);
                    
                        //Cache the response and set a cache to timeout after 24 hours
                        if (browseNodeLookupResponse.BrowseNodes != null && browseNodeLookupResponse.BrowseNodes[0].Request.Errors == null)
                            HttpContext.Current.Cache.Insert(key, browseNodeLookupResponse, null, System.DateTime.Now.AddHours(24), System.TimeSpan.Zero);
                    }
                    catch (Exception e)
                    {
                        // The failure reaches the caller as a plain Exception carrying the
                        // original's ToString text, including type, message and stack trace.
                        throw new Exception(e.ToString());
                    }                
                }
                else
                {
                    // A cached response goes through the same error checks as a fresh one.
                    browseNodeLookupResponse = (BrowseNodeLookupResponse) cached;
                }
            }
            else
            {   
                try
                {
                    //Call the Web Service operation.
                    browseNodeLookupResponse =amazonService.BrowseNodeLookup(browseNodeLookup);
                }
                catch ( Exception e)
                {
                    throw new Exception(e.ToString());
                }
            }
            
            //Check for an error
            if (browseNodeLookupResponse.BrowseNodes == null)
                throw new Exception("Server Error - no response received");
            else if (browseNodeLookupResponse.BrowseNodes[0].Request.Errors != null)
                throw new Exception(browseNodeLookupResponse.BrowseNodes[0].Request.Errors[0].Message);
            else
            {
                //Create a table
                if (browseNodeLookupResponse.BrowseNodes != null)
                {
                    // Any null level, or a node without ancestors such as a top-level node, skips
                    // table building and leads to the null return.
                    if (browseNodeLookupResponse.BrowseNodes[0] != null)
                    {
                        if (browseNodeLookupResponse.BrowseNodes[0].BrowseNode != null)
                        {
                            if (browseNodeLookupResponse.BrowseNodes[0].BrowseNode[0] != null)
                            {
                                if (browseNodeLookupResponse.BrowseNodes[0].BrowseNode[0].Ancestors != null)
                                {        
                                    // Both columns are strings, and cells whose value is null in
                                    // the response remain DBNull.
                                    DataTable table=new DataTable();
                                    DataRow row;

                                    table.Columns.Add(new DataColumn("NodeName",typeof(string)));
                                    table.Columns.Add(new DataColumn("NodeId",typeof(string)));

                                    //Get the data
                                    BrowseNode currentAncestor=browseNodeLookupResponse.BrowseNodes[0].BrowseNode[0].Ancestors[0];   
                                    // Only Ancestors[0] is followed at each step, and the walk
                                    // ends at the first node with no ancestors.
                                    bool finished=false;
                                    while (finished==false)
                                    {
                                        row=table.NewRow();
                        
                                        if (currentAncestor.Name!=null)
                                            row["NodeName"]=currentAncestor.Name;
                    
                                        if (currentAncestor.BrowseNodeId!=null)
                                            row["NodeId"]=currentAncestor.BrowseNodeId;
                    
                                        // Inserting at the front reverses the walk order. With
                                        // parent Y and grandparent X, the table goes [Y] then [X,
                                        // Y], and the node Z added afterwards gives [X, Y, Z],
                                        // root first.
                                        table.Rows.InsertAt(row,0);

                                        if (currentAncestor.Ancestors!=null)
                                            currentAncestor=currentAncestor.Ancestors[0];
                                        else
                                            finished=true;
                                    }
 
                                    //Add the requested node itself
                                    row=table.NewRow();
                                    if (browseNodeLookupResponse.BrowseNodes[0].BrowseNode[0].Name!=null)
                                        row["NodeName"]=browseNodeLookupResponse.BrowseNodes[0].BrowseNode[0].Name;

                                    if (browseNodeLookupResponse.BrowseNodes[0].BrowseNode[0].BrowseNodeId!=null)
                                        row["NodeId"]=browseNodeLookupResponse.BrowseNodes[0].BrowseNode[0].BrowseNodeId;

                                    // The requested node is added after every ancestor, so it is
                                    // always the final row.
                                    table.Rows.Add(row);

                                    return table;                        
                                }                    
                            }            
                        }            
                    }            
                }                                
            }

            // Returned when the response has no node or the node has no ancestors.
            return null;
        }
    
        #endregion

    }
}
