// Stands in for the CSLA business framework: base of editable business objects (state flags, rules, undo, save).
using System;
using System.ComponentModel;
using System.IO;
using System.Reflection;
using System.Runtime.Serialization;
using System.Runtime.Serialization.Formatters.Binary;

namespace CSLA
{
    [Serializable]
    public abstract class BusinessBase : UndoableBase, IEditableObject, IDataErrorInfo, ICloneable
    {
        private bool mIsNew = true;
        private bool mIsDeleted;
        private bool mIsDirty = true;
        [NotUndoable]
        private bool mIsChild;
        [NotUndoable]
        private bool mBindingEdit;
        [NotUndoable]
        private BrokenRules mBrokenRules;
        // The collection holding this object, so that a new row cancelled by data binding can leave it.
        [NotUndoable]
        private BusinessCollectionBase mParentCollection;

        [field: NonSerialized]
        public event Core.CustomObjectErrorEventHandler CustomObjectError;

        protected BusinessBase()
        {
        }

        #region State

        public bool IsNew { get { return mIsNew; } }

        public bool IsDeleted { get { return mIsDeleted; } }

        public virtual bool IsDirty { get { return mIsDirty; } }

        public virtual bool IsValid { get { return BrokenRules.IsValid; } }

        public bool IsSavable { get { return IsDirty && IsValid; } }

        protected bool IsChild { get { return mIsChild; } }

        protected void MarkNew()
        {
            mIsNew = true;
            mIsDeleted = false;
            MarkDirty();
        }

        protected void MarkOld()
        {
            mIsNew = false;
            MarkClean();
        }

        protected void MarkDeleted()
        {
            mIsDeleted = true;
            MarkDirty();
        }

        protected void MarkDirty()
        {
            mIsDirty = true;
            OnIsDirtyChanged();
        }

        private void MarkClean()
        {
            mIsDirty = false;
            OnIsDirtyChanged();
        }

        protected void MarkAsChild()
        {
            mIsChild = true;
        }

        // Makes a child object stand alone again, e.g. when a form edits it on its own.
        public void MarkAsRoot()
        {
            mIsChild = false;
        }

        // Marks the object for deletion; the next save removes it from the database.
        public void Delete()
        {
            // This stub marks even a child object deleted, whereas CSLA throws
            // NotSupportedException for a child and leaves its deletion to the parent collection.
            MarkDeleted();
        }

        #endregion

        #region Save and clone

        // Broken rules stop a save, but not the deletion of an object marked deleted.
        public virtual BusinessBase Save()
        {
            // Unlike CSLA, which refuses to save a child object directly or one whose edit level
            // is still above zero, this stub checks only validity and dirtiness.
            if (!IsDeleted && !IsValid)
                throw new ValidationException("Object is not valid and can not be saved: " + BrokenRules.ToString());
            if (IsDirty)
                return (BusinessBase)DataPortal.Update(this);
            return this;
        }

        // Deep copy by binary serialization.
        public object Clone()
        {
            using (MemoryStream buffer = new MemoryStream())
            {
                BinaryFormatter formatter = new BinaryFormatter();
                formatter.Serialize(buffer, this);
                buffer.Position = 0;
                return formatter.Deserialize(buffer);
            }
        }

        #endregion

        #region Undo

        public void BeginEdit()
        {
            CopyState();
        }

        public void CancelEdit()
        {
            UndoChanges();
        }

        public void ApplyEdit()
        {
            AcceptChanges();
        }

        internal override void OnStateRestored()
        {
            if (mBrokenRules != null)
                mBrokenRules.CheckRules();
            OnIsDirtyChanged();
        }

        // Data binding starts one edit per item and ends or cancels it.
        void IEditableObject.BeginEdit()
        {
            if (mBindingEdit)
                return;
            mBindingEdit = true;
            BeginEdit();
        }

        void IEditableObject.EndEdit()
        {
            if (!mBindingEdit)
                return;
            mBindingEdit = false;
            ApplyEdit();
        }

        // A new object added to a collection and then cancelled (e.g. Esc on a grid's new row)
        // never reached the database, so it simply leaves the collection.
        void IEditableObject.CancelEdit()
        {
            if (!mBindingEdit)
                return;
            mBindingEdit = false;
            CancelEdit();
            if (IsNew && EditLevel == 0 && mParentCollection != null)
                mParentCollection.RemoveNewChild(this);
        }

        internal BusinessCollectionBase ParentCollection
        {
            get { return mParentCollection; }
            set { mParentCollection = value; }
        }

        #endregion

        #region Rules

        protected BrokenRules BrokenRules
        {
            get
            {
                if (mBrokenRules == null)
                    mBrokenRules = new BrokenRules(this);
                return mBrokenRules;
            }
        }

        protected virtual void AddBusinessRules()
        {
        }

        // A deserialized copy (e.g. from Clone) gets its rules back from the class's own setup.
        [OnDeserialized]
        private void OnDeserializedRules(StreamingContext context)
        {
            AddBusinessRules();
        }

        public virtual string BrokenRulesString
        {
            get { return BrokenRules.ToString(); }
        }

        public virtual BrokenRules.RulesCollection BrokenRulesCollection
        {
            get { return BrokenRules.GetBrokenRules(); }
        }

        public virtual BrokenRules.RulesCollection GetBrokenRulesCollection()
        {
            return BrokenRules.GetBrokenRules();
        }

        public virtual string GetBrokenRulesString()
        {
            return BrokenRules.ToString();
        }

        string IDataErrorInfo.Error
        {
            get { return IsValid ? string.Empty : GetBrokenRulesString(); }
        }

        string IDataErrorInfo.this[string columnName]
        {
            get
            {
                BrokenRules.Rule rule = BrokenRules.GetBrokenRules().RuleForProperty(columnName);
                return rule == null ? string.Empty : rule.Description;
            }
        }

        #endregion

        #region Events

        protected virtual void OnCustomObjectError(string ObjName, string Prop, Exception Err)
        {
            Core.CustomObjectErrorEventHandler handler = CustomObjectError;
            if (handler != null)
                handler(this, new Core.CustomObjectErrorEventArgs(ObjName, Prop, Err));
        }

        #endregion

        #region Data portal methods

        protected virtual void DataPortal_Create(object Criteria)
        {
            throw new NotSupportedException("Invalid operation - create not allowed");
        }

        protected virtual void DataPortal_Fetch(object Criteria)
        {
            throw new NotSupportedException("Invalid operation - fetch not allowed");
        }

        protected virtual void DataPortal_Update()
        {
            throw new NotSupportedException("Invalid operation - update not allowed");
        }

        protected virtual void DataPortal_Delete(object Criteria)
        {
            throw new NotSupportedException("Invalid operation - delete not allowed");
        }

        #endregion
    }
}
