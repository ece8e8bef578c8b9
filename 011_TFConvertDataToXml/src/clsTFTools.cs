/*
 * Builds an in-memory clsXml.clsElement tree from a database node in one of two ways. ReadTFData
 * takes the root header from the node's stored data, then walks relations: properties become
 * attributes set to "true", one fixed relation type supplies the element text, and the other
 * relation types become child elements through the mutual recursion of ReadTFDataNode and
 * ReadTFDataChildren. ReadRawData instead takes each header from a row chosen by the node's colour
 * and recurses over tree children. Every relation query goes through m_TFMng.MainFunc with the
 * shared m_ListInput, which each caller clears and refills just before its call.
 */
using System;
using System.Collections.Generic;
using DraleDor;
using ZennoLin;

namespace TFConvertDataToXml
{
    class clsTFTools
    {
        #region Atrebute

        /// <summary>
        /// Used only to fetch single rows by id, through GetRow.
        /// </summary>
        private clsTelsaFramWork m_DBTF;
        /// <summary>
        /// Runs relation queries, colour lookups and tree-children lookups; closed by the
        /// finalizer.
        /// </summary>
        private MainClass m_TFMng;
        /// <summary>
        /// Single command list reused by every query, including queries made deeper in the
        /// recursion, so its contents are only valid until the next call into another method of
        /// this class.
        /// </summary>
        private System.Collections.ObjectModel.Collection<sTelsaFrameWorkInputs> m_ListInput = new System.Collections.ObjectModel.Collection<sTelsaFrameWorkInputs>();
        #endregion

        #region Constact & Detract Function
        public clsTFTools(string strConnectionString)
        {
            this.m_DBTF = new clsTelsaFramWork(strConnectionString);
            this.m_TFMng = new MainClass(strConnectionString);
        }

        /// <summary>
        /// A finalizer runs when the garbage collector collects the object, not when a conversion
        /// ends, so m_TFMng stays open until then.
        /// </summary>
        ~clsTFTools()
        {
            this.m_TFMng.Close();
        }
        #endregion

        #region Private Function
        /// <summary>
        /// Fetches the row with this id from the "TelsaFrameWork" table and returns its data field;
        /// the error text that GetRow writes is discarded.
        /// </summary>
        private string GetData(string strTF_id)
        {
            string strError = "";
            clsTelsaFramWork.clsRow row = this.m_DBTF.GetRow("TelsaFrameWork", strTF_id, ref strError);
            return row.m_strData;
        }
        #endregion

        #region Public Function
        /// <summary>
        /// The root header is the node's own data; ReadTFDataNode then fills attributes, text and
        /// children into the same object.
        /// </summary>
        public clsXml.clsElement ReadTFData(string strNodeId)
        {
            clsXml.clsElement returnElement = new clsXml.clsElement();
                returnElement.m_strHeader = this.GetData(strNodeId);
                this.ReadTFDataNode(strNodeId, ref returnElement);
       

            


            return returnElement;

       }

        #region Read Raw Data
        
        /// <summary>
        /// Depth-first recursion: each node becomes one element, and the nodes returned by
        /// GetAllTreeChildren become its sub-elements, in the order returned.
        /// </summary>
        public clsXml.clsElement ReadRawData(string strTableName, string strNodeId)
        { 
            clsXml.clsElement returnElement = new clsXml.clsElement();
            string strError = "";
            clsTelsaFramWork.clsRow row = this.m_DBTF.GetRow("TelsaFrameWork", strNodeId, ref strError);
            // The colour decides which field of the row names the row whose data becomes the
            // header. Black and both greens use the row's own id, both reds and both greyed use
            // the property pointer, and both yellows and both blues use the main pointer. For
            // example, a yellow node whose main pointer is X gets the data of row X as its header.
            // A colour not listed here leaves the header as "".
            switch (this.m_TFMng.GetColor(strTableName, strNodeId))
            {
                case eColor.eBlack:
                case eColor.TelsaFrameWorkGreen:
                    returnElement.m_strHeader = this.GetData(row.m_strID);
                    break;

                case eColor.TelsaFrameWorkRed:
                    returnElement.m_strHeader = this.GetData(row.m_strPropertyPointer);
                    break;

                case eColor.TelsaFrameWorkYellow:
                    returnElement.m_strHeader = this.GetData(row.m_strMainPointer);
                    break;

                case eColor.TelsaFrameWorkBlue:
                    returnElement.m_strHeader = this.GetData(row.m_strMainPointer);
                    break;

                case eColor.TelsaFrameWorkGreyed:
                    returnElement.m_strHeader = this.GetData(row.m_strPropertyPointer);
                    break;


                case eColor.MSINewsTelsaFrameWorkGreen:
                    returnElement.m_strHeader = this.GetData(row.m_strID);
                    break;

                case eColor.MSINewsTelsaFrameWorkRed:
                    returnElement.m_strHeader = this.GetData(row.m_strPropertyPointer);
                    break;

                case eColor.MSINewsTelsaFrameWorkYellow:
                    returnElement.m_strHeader = this.GetData(row.m_strMainPointer);
                    break;

                case eColor.MSINewsTelsaFrameWorkBlue:
                    returnElement.m_strHeader = this.GetData(row.m_strMainPointer);
                    break;

                case eColor.MSINewsTelsaFrameWorkGreyed:
                    returnElement.m_strHeader = this.GetData(row.m_strPropertyPointer);
                    break;
            }
          
            List<clsSharedColumnTelsaFrameWork_CacheRow> listChildren = GetAllTreeChildren(strTableName, strNodeId);
            for (int i = 0; i < listChildren.Count; i++)
            {
                returnElement.m_listSubElement.Add(this.ReadRawData(strTableName, listChildren[i].m_strId));
            }

            return returnElement;
        }
        #endregion

        #region Read TF Data
        /// <summary>
        /// Fills the given element in place and also returns it. All four relation lists are
        /// fetched before any of them is used, because each fetch refills the shared m_ListInput.
        /// </summary>
        private clsXml.clsElement ReadTFDataNode(string strNodeId, ref clsXml.clsElement element)
        {

            List<clsSharedColumnTelsaFrameWork_CacheRow> listNotSingleRelation = GetAllNotSingleRelation(strNodeId);
            List<clsSharedColumnTelsaFrameWork_CacheRow> listSingleRelationExceptValue = GetAllSingleRelationExceptValue(strNodeId);
            List<clsSharedColumnTelsaFrameWork_CacheRow> listSingleRelationValue = GetJustSingleRelationValue(strNodeId);
            List<clsSharedColumnTelsaFrameWork_CacheRow> listProperty = GetAllProperty(strNodeId);
            for (int i = 0; i < listProperty.Count; i++)
            {
                // Each property adds an attribute named after the property's data, always with the
                // value "true".
                element.m_listAttrebute.Add(new clsXml.clsAttribute(listProperty[i].m_strData, "true"));
            }
            // Only the first value relation and its first related row are used; when none exists,
            // the element's text keeps its earlier value.
            if (listSingleRelationValue.Count > 0)
            {
                this.m_ListInput.Clear();
                this.m_ListInput.Add(new sTelsaFrameWorkInputs(eCommandType.TelsaWork_RelatedChild, strNodeId, listSingleRelationValue[0].m_strId));
                List<clsSharedColumnTelsaFrameWork_CacheRow> listRelatedData = this.m_TFMng.MainFunc(this.m_ListInput, null);
                if (listRelatedData.Count > 0)
                {
                    element.m_strText = listRelatedData[0].m_strData;
                }
            }
            // Replaces any sub-element list the element already held.
            element.m_listSubElement = this.ReadTFDataChildren(strNodeId, listNotSingleRelation, listSingleRelationExceptValue);
            

            return element;
        }

        /// <summary>
        /// Builds two kinds of children. For each relation type in listNotSingleRelation, one
        /// element is made per related row; it is named after the relation type's data, gets a
        /// "name" attribute holding the related row's data, and is filled recursively from that
        /// row's id. For example, a relation type with data "Part" and two related rows gives two
        /// "Part" elements. For each type in listSingleRelationExceptValue, one leaf element is
        /// made whose text is the first related row's data.
        /// </summary>
        private List<clsXml.clsElement> ReadTFDataChildren(string strNodeId, List<clsSharedColumnTelsaFrameWork_CacheRow> listNotSingleRelation, List<clsSharedColumnTelsaFrameWork_CacheRow> listSingleRelationExceptValue)
        {
            List<clsXml.clsElement> listReturnElementList = new List<clsXml.clsElement>();
            for (int i = 0; i < listNotSingleRelation.Count; i++)
            {
                // Cleared and refilled on every pass because the recursive ReadTFDataNode call
                // below overwrites the shared list.
                this.m_ListInput.Clear();
                this.m_ListInput.Add(new sTelsaFrameWorkInputs(eCommandType.TelsaWork_RelatedChild, strNodeId, listNotSingleRelation[i].m_strId));
                List<clsSharedColumnTelsaFrameWork_CacheRow> listRelatedChildren = this.m_TFMng.MainFunc(this.m_ListInput, null);
                for (int j = 0; j < listRelatedChildren.Count; j++)
                {
                    clsXml.clsElement element = new clsXml.clsElement();
                    element.m_strHeader = listNotSingleRelation[i].m_strData;
                    element.m_listAttrebute.Add(new clsXml.clsAttribute("name", listRelatedChildren[j].m_strData) );
                    this.ReadTFDataNode(listRelatedChildren[j].m_strId, ref element);
                    listReturnElementList.Add(element);
                }
            }
            for (int i = 0; i < listSingleRelationExceptValue.Count; i++)
            {
                clsXml.clsElement element = new clsXml.clsElement();
                element.m_strHeader = listSingleRelationExceptValue[i].m_strData;
                this.m_ListInput.Clear();
                this.m_ListInput.Add(new sTelsaFrameWorkInputs(eCommandType.TelsaWork_RelatedChild, strNodeId, listSingleRelationExceptValue[i].m_strId));
                List<clsSharedColumnTelsaFrameWork_CacheRow> listRelatedData = this.m_TFMng.MainFunc(this.m_ListInput, null);
                if (listRelatedData.Count > 0)
                {
                    element.m_strText = listRelatedData[0].m_strData;
                }
                listReturnElementList.Add(element);
            }
            return listReturnElementList;
        }


        /// <summary>
        /// Keeps the node's related types whose id is not the fixed value id and for which the
        /// IsInRelation query against the fixed id returns at least one row. Both sides are
        /// lowercased, so the id comparison ignores case.
        /// </summary>
        private List<clsSharedColumnTelsaFrameWork_CacheRow> GetAllSingleRelationExceptValue(string strNodeId)
        {
            List<clsSharedColumnTelsaFrameWork_CacheRow> returnList = new List<clsSharedColumnTelsaFrameWork_CacheRow>();
            this.m_ListInput.Clear();
            this.m_ListInput.Add(new sTelsaFrameWorkInputs(eCommandType.TelsaWork_RelatedType, strNodeId, ""));
            List<clsSharedColumnTelsaFrameWork_CacheRow> listRelatedType = this.m_TFMng.MainFunc(this.m_ListInput , null);
            for (int i = 0; i < listRelatedType.Count; i++)
            {
                if (listRelatedType[i].m_strId.ToLower() != "3fad008a-40f0-4849-9a80-074dad7a26f8".ToLower())
                {
                    this.m_ListInput.Clear();
                    this.m_ListInput.Add(new sTelsaFrameWorkInputs(eCommandType.TelsaWork_IsInRelation, "0c5d6491-c942-4173-8856-45ade25631bd", listRelatedType[i].m_strId));
                    List<clsSharedColumnTelsaFrameWork_CacheRow> listIsNotInRelation = this.m_TFMng.MainFunc(this.m_ListInput, null);
                    if (listIsNotInRelation.Count > 0)
                    {
                        returnList.Add(listRelatedType[i]);
                    }
                }
            }

            return returnList;
        }

        /// <summary>
        /// Keeps only related types whose id matches the fixed value id, ignoring case; any
        /// duplicates are kept, but the caller uses only the first.
        /// </summary>
        private List<clsSharedColumnTelsaFrameWork_CacheRow> GetJustSingleRelationValue(string strNodeId)
        {
            List<clsSharedColumnTelsaFrameWork_CacheRow> returnList = new List<clsSharedColumnTelsaFrameWork_CacheRow>();
            this.m_ListInput.Clear();
            this.m_ListInput.Add(new sTelsaFrameWorkInputs(eCommandType.TelsaWork_RelatedType, strNodeId, ""));
            List<clsSharedColumnTelsaFrameWork_CacheRow> listRelatedType = this.m_TFMng.MainFunc(this.m_ListInput, null);
            for (int i = 0; i < listRelatedType.Count; i++)
            {
                if (listRelatedType[i].m_strId.ToLower() == "3fad008a-40f0-4849-9a80-074dad7a26f8".ToLower())
                {
                    returnList.Add(listRelatedType[i]);
                }
            }
            return returnList;
        }

        /// <summary>
        /// Keeps the related types for which the IsInRelation query returns no rows, which is the
        /// opposite test from GetAllSingleRelationExceptValue. This method does not exclude the
        /// fixed value id, so a value type that fails the check is returned here as well.
        /// </summary>
        private List<clsSharedColumnTelsaFrameWork_CacheRow> GetAllNotSingleRelation(string strNodeId)
        {
            List<clsSharedColumnTelsaFrameWork_CacheRow> returnList = new List<clsSharedColumnTelsaFrameWork_CacheRow>();
            this.m_ListInput.Clear();
            this.m_ListInput.Add(new sTelsaFrameWorkInputs(eCommandType.TelsaWork_RelatedType, strNodeId, ""));
            List<clsSharedColumnTelsaFrameWork_CacheRow> listRelatedType = this.m_TFMng.MainFunc(this.m_ListInput, null);
            for (int i = 0; i < listRelatedType.Count; i++)
            {
                this.m_ListInput.Clear();
                this.m_ListInput.Add(new sTelsaFrameWorkInputs(eCommandType.TelsaWork_IsInRelation, "0c5d6491-c942-4173-8856-45ade25631bd", listRelatedType[i].m_strId));
                List<clsSharedColumnTelsaFrameWork_CacheRow> listIsNotInRelation 
                    = this.m_TFMng.MainFunc(this.m_ListInput, null);
                if (listIsNotInRelation.Count == 0)
                {
                    returnList.Add(listRelatedType[i]);
                }
            }  
            return returnList;
        }

        /// <summary>
        /// Returns the result of one RelatedProperty query on the node without filtering it.
        /// </summary>
        private List<clsSharedColumnTelsaFrameWork_CacheRow> GetAllProperty(string strNodeId)
        {
            this.m_ListInput.Clear();
            this.m_ListInput.Add(new sTelsaFrameWorkInputs(eCommandType.TelsaWork_RelatedProperty, strNodeId, ""));
            List<clsSharedColumnTelsaFrameWork_CacheRow> listProperty = this.m_TFMng.MainFunc(this.m_ListInput, null);
            return listProperty;
        }

        private List<clsSharedColumnTelsaFrameWork_CacheRow> GetAllTreeChildren(string strTableName, string strNodeId)
        {
            return this.m_TFMng.GetAllTreeChildren(strTableName, strNodeId);
        }

        #endregion

        #endregion
    }
}
