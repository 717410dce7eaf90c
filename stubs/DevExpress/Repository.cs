// Stands in for DevExpress (DevExpress.XtraEditors.Repository): editor settings objects; those owned by an
// editor apply their settings to it.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Windows.Forms;
using DevExpress.LookAndFeel;
using DevExpress.Utils;
using DevExpress.XtraEditors.Controls;

namespace DevExpress.XtraEditors.Repository
{
    /// <summary>Settings of an editor, shared by a standalone editor and grid cells.</summary>
    public class RepositoryItem : Component, ISupportInitialize
    {
        public string Name { get; set; } = "";
        public void BeginInit() { }
        public void EndInit() { }
    }

    /// <summary>Settings of a TextEdit: appearance and read-only state are applied to the owning text box.</summary>
    public class RepositoryItemTextEdit : RepositoryItem
    {
        readonly TextBox owner;
        bool readOnly;

        internal RepositoryItemTextEdit(TextBox owner)
        {
            this.owner = owner;
            Appearance = new AppearanceObject();
            Appearance.Changed += (s, e) => Appearance.ApplyTo(this.owner);
        }

        [DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
        public AppearanceObject Appearance { get; }

        public bool ReadOnly
        {
            get => readOnly;
            set
            {
                readOnly = value;
                if (owner == null) return;
                var back = owner.BackColor;
                owner.ReadOnly = value;
                // A read-only TextBox turns grey; keep the colour the appearance gave it.
                if (Appearance.HasBackColor) Appearance.ApplyTo(owner); else owner.BackColor = back;
            }
        }
    }

    /// <summary>Settings of a CheckEdit: Caption is the check box's text, appearance is applied to it.</summary>
    public class RepositoryItemCheckEdit : RepositoryItem
    {
        readonly CheckBox owner;
        string caption = "";

        internal RepositoryItemCheckEdit(CheckBox owner)
        {
            this.owner = owner;
            Appearance = new AppearanceObject();
            Appearance.Changed += (s, e) =>
            {
                Appearance.ApplyTo(this.owner);
                if (this.owner != null && Appearance.TextOptions.WordWrap == WordWrap.NoWrap) this.owner.AutoEllipsis = true;
            };
        }

        [DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
        public AppearanceObject Appearance { get; }

        public BorderStyles BorderStyle { get; set; } = BorderStyles.Default;

        public string Caption
        {
            get => owner != null ? owner.Text : caption;
            set { caption = value ?? ""; if (owner != null) owner.Text = caption; }
        }

        public CheckStyles CheckStyle { get; set; }

        [DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
        public UserLookAndFeel LookAndFeel { get; } = new UserLookAndFeel();
    }

    /// <summary>Settings of a picture cell in a grid.</summary>
    public class RepositoryItemPictureEdit : RepositoryItem { }

    /// <summary>The editor settings a grid holds.</summary>
    public class RepositoryItemCollection : List<RepositoryItem>
    {
    }
}
